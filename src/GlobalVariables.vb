' Holds shared values for the whole project: strings, two flags, a string dictionary, a DataTable
' and a UiPath browser handle. Any code can read or write them through the properties. Each setter
' passes the new value and its backing field to SetIfChanged. It raises the private
' PropertyChanged event with the property name and value only when that call returns True.
' Listeners register through SubscribeToPropertyChanged. ForceNotifyPropertyChanged re-raises the
' event for a named property with its current value, even when nothing changed.
Partial Public Module GlobalVariables


	' Backing fields
	Private _imgSrc1 As String = Nothing
	Private _nombreNormalizado As String = Nothing
	Private _archivoObjetivo As String = Nothing
	Private _dictFinal As Dictionary(Of String, String) = Nothing
	Private _sesionChrome As UiPath.Core.Browser = Nothing
	Private _textoArribaImagen As String = Nothing
	Private _provinciaActual As String = Nothing
	Private _apellidoVar As String = Nothing
	Private _provinciaVar As String = Nothing
	''' <summary>
	''' Both flags start as False, so the first comparison made by SetIfChanged for them is against
	''' False rather than Nothing.
	''' </summary>
	Private _apellidoValido As Boolean = False
	Private _provinciaValida As Boolean = False
	Private _listaExcelImagenes As DataTable = Nothing


	''' <summary>
	''' Handlers get the property name as a plain string and the value boxed as Object, so
	''' subscribers must cast the value according to the name.
	''' </summary>
	Private Delegate Sub PropertyChangedHandler(propertyName As String, propertyValue As Object)

	''' <summary>
	''' The event is Private, so outside code can only attach through SubscribeToPropertyChanged.
	''' </summary>
	Private Event PropertyChanged As PropertyChangedHandler

	' Property with setter
	Public Property imgSrc1 As String
		Set(ByVal value As String)
			' The event fires only when SetIfChanged returns True, and it carries the incoming
			' value, not a re-read of the field.
			If SetIfChanged(value, _imgSrc1) Then
				RaiseEvent PropertyChanged("imgSrc1", value)
			End If
		End Set
		Get
			Return _imgSrc1
		End Get
	End Property

	Public Property nombreNormalizado As String
		Set(ByVal value As String)
			If SetIfChanged(value, _nombreNormalizado) Then
				RaiseEvent PropertyChanged("nombreNormalizado", value)
			End If
		End Set
		Get
			Return _nombreNormalizado
		End Get
	End Property

	Public Property archivoObjetivo As String
		Set(ByVal value As String)
			If SetIfChanged(value, _archivoObjetivo) Then
				RaiseEvent PropertyChanged("archivoObjetivo", value)
			End If
		End Set
		Get
			Return _archivoObjetivo
		End Get
	End Property

	''' <summary>
	''' The dictionary is passed by reference, so adding or removing its entries goes through no
	''' setter and raises no event.
	''' </summary>
	Public Property dictFinal As Dictionary(Of String, String)
		Set(ByVal value As Dictionary(Of String, String))
			If SetIfChanged(value, _dictFinal) Then
				RaiseEvent PropertyChanged("dictFinal", value)
			End If
		End Set
		Get
			Return _dictFinal
		End Get
	End Property

	Public Property sesionChrome As UiPath.Core.Browser
		Set(ByVal value As UiPath.Core.Browser)
			If SetIfChanged(value, _sesionChrome) Then
				RaiseEvent PropertyChanged("sesionChrome", value)
			End If
		End Set
		Get
			Return _sesionChrome
		End Get
	End Property

	Public Property textoArribaImagen As String
		Set(ByVal value As String)
			If SetIfChanged(value, _textoArribaImagen) Then
				RaiseEvent PropertyChanged("textoArribaImagen", value)
			End If
		End Set
		Get
			Return _textoArribaImagen
		End Get
	End Property


	Public Property provinciaActual As String
		Set(ByVal value As String)
			If SetIfChanged(value, _provinciaActual) Then
				RaiseEvent PropertyChanged("provinciaActual", value)
			End If
		End Set
		Get
			Return _provinciaActual
		End Get
	End Property


	Public Property apellidoVar As String
		Set(ByVal value As String)
			If SetIfChanged(value, _apellidoVar) Then
				RaiseEvent PropertyChanged("apellidoVar", value)
			End If
		End Set
		Get
			Return _apellidoVar
		End Get
	End Property

	Public Property provinciaVar As String
		Set(ByVal value As String)
			If SetIfChanged(value, _provinciaVar) Then
				RaiseEvent PropertyChanged("provinciaVar", value)
			End If
		End Set
		Get
			Return _provinciaVar
		End Get
	End Property

	Public Property apellidoValido As Boolean
		Set(ByVal value As Boolean)
			If SetIfChanged(value, _apellidoValido) Then
				RaiseEvent PropertyChanged("apellidoValido", value)
			End If
		End Set
		Get
			Return _apellidoValido
		End Get
	End Property

	Public Property provinciaValida As Boolean
		Set(ByVal value As Boolean)
			If SetIfChanged(value, _provinciaValida) Then
				RaiseEvent PropertyChanged("provinciaValida", value)
			End If
		End Set
		Get
			Return _provinciaValida
		End Get
	End Property

	Public Property listaExcelImagenes As DataTable
		Set(ByVal value As DataTable)
			If SetIfChanged(value, _listaExcelImagenes) Then
				RaiseEvent PropertyChanged("listaExcelImagenes", value)
			End If
		End Set
		Get
			Return _listaExcelImagenes
		End Get
	End Property


	''' <summary>
	''' Each call adds one more handler, so subscribing the same callback twice makes it run twice
	''' per change.
	''' </summary>
	Friend Sub SubscribeToPropertyChanged(callback As Action(Of String, Object))
		AddHandler PropertyChanged, Sub(name As String, value As Object) callback(name, value)
	End Sub


	Friend Sub ForceNotifyPropertyChanged(propertyName As String)
		' GetProperty matches the name exactly and case-sensitively. For example, "ImgSrc1" finds
		' nothing, so the method raises nothing.
		Dim prop As System.Reflection.PropertyInfo = GetType(GlobalVariables).GetProperty(propertyName)

		If prop IsNot Nothing Then
			' Module members are Shared, so no instance is passed to GetValue.
			Dim value = prop.GetValue(Nothing)
			RaiseEvent PropertyChanged(propertyName, value)
		End If
	End Sub

End Module
