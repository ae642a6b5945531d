''' <summary>
''' Records every (name, value) that the globals report to subscribers, then checks that setters
''' notify only when the stored value really changes, and that forced notification works only for
''' the exact global name.
''' </summary>
Public Class GlobalVariablesTests

	Private ReadOnly calls As New List(Of (Name As String, Value As Object))

	Public Sub New()
		SubscribeToPropertyChanged(Sub(name, value) calls.Add((name, value)))
	End Sub

	<Fact>
	Public Sub SetStoresAndNotifiesOnlyOnChange()
		apellidoVar = "Garcia"
		apellidoValido = True
		Assert.Equal("Garcia", apellidoVar)
		Assert.True(apellidoValido)
		Assert.Equal({("apellidoVar", CObj("Garcia")), ("apellidoValido", CObj(True))}, calls)

		calls.Clear()
		' A separate string instance with the same characters is equal by default equality, so
		' neither setter should notify.
		apellidoVar = New String("Garcia".ToCharArray())
		apellidoValido = True
		Assert.Empty(calls)
	End Sub

	<Fact>
	Public Sub ForceNotifyReportsInPlaceEditsByExactName()
		dictFinal = New Dictionary(Of String, String)
		calls.Clear()
		dictFinal("Garcia") = "Madrid"
		ForceNotifyPropertyChanged("dictFinal")
		Assert.Equal({("dictFinal", CObj(dictFinal))}, calls)
		Assert.Equal("Madrid", DirectCast(calls(0).Value, Dictionary(Of String, String))("Garcia"))

		calls.Clear()
		' Differs from "dictFinal" only by case, and is expected to report nothing.
		ForceNotifyPropertyChanged("DictFinal")
		ForceNotifyPropertyChanged("noSuchGlobal")
		Assert.Empty(calls)
	End Sub

End Class
