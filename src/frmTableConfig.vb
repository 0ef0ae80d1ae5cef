Public Class frmTableConfig
    ''' <summary>
    ''' The keys of the form values that the generators read, as the numbers that
    ''' btn_Generate_Click gives them.
    ''' </summary>
    Public Enum enuFormVar
        DB_Name = 2
        DB_Version = 3
    End Enum
End Class
