Public Module Constants
    ''' <summary>
    ''' True in the program as it ships: generation asks before it deletes the output folder's
    ''' files, and the browser panels open the documentation pages.
    ''' </summary>
    Public Const PRODUCTION As Boolean = True

    Public Const msg_please_select_different_folder As String = "The output folder is the program's working folder. Please select a different output folder."
    Public Const msg_delete_files_from_output_path As String = "All files in the output folder will be deleted. Do you want to continue?"
End Module
