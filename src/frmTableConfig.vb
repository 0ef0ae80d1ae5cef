Public Class frmTableConfig
    ''' <summary>
    ''' The keys of the form values that the generators read; btn_Generate_Click stores the
    ''' database name and version under them.
    ''' </summary>
    Public Enum enuFormVar
        DB_Name = 2
        DB_Version = 3
    End Enum
End Class
