' Builds the output folder path from the OutputFolder setting plus a "since <timestamp>"
' subfolder, and creates that folder when it does not yet exist.
Namespace ZapisywanieRekordow
Friend Module ZapisywanieRekordow
	Public Function ZwrocSciezkeFolderu(ByVal Timestamp As String) As String
        Return My.Settings.OutputFolder & "\" & "since " & Timestamp
	End Function
	Public Sub ZalozFolderJesliTrzeba(ByVal Timestamp As String)
		Dim ZapisywanaSciezka As String = ZwrocSciezkeFolderu(Timestamp)
		If My.Computer.FileSystem.DirectoryExists(ZapisywanaSciezka) = False Then
			My.Computer.FileSystem.CreateDirectory(ZapisywanaSciezka)
		End If
	End Sub
End Module
End Namespace
