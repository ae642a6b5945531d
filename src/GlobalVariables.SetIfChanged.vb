Partial Public Module GlobalVariables

	''' <summary>
	''' Stores value into field and returns True when the two differ by the type's default
	''' equality; when they are equal it leaves field as it is and returns False.
	''' </summary>
	Private Function SetIfChanged(Of T)(value As T, ByRef field As T) As Boolean
		If EqualityComparer(Of T).Default.Equals(value, field) Then Return False
		field = value
		Return True
	End Function

End Module
