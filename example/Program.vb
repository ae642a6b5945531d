' Does the automation host's part: a workflow that sets globals and watches their changes.
Module Program

	Sub Main(args As String())
		SubscribeToPropertyChanged(Sub(name, value) Console.WriteLine($"{name} = {value}"))

		Dim surname = If(args.Length > 0, args(0), "Garcia")
		apellidoVar = surname
		provinciaVar = If(args.Length > 1, args(1), "Madrid")
		apellidoVar = surname

		dictFinal = New Dictionary(Of String, String)
		dictFinal(apellidoVar) = provinciaVar
		ForceNotifyPropertyChanged("dictFinal")
		Console.WriteLine($"dictFinal({apellidoVar}) = {dictFinal(apellidoVar)}")

		ForceNotifyPropertyChanged("DictFinal")
	End Sub

End Module
