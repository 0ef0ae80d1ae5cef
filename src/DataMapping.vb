''' <summary>
''' Maps a database column type string to a type name for generated code through two stateless
''' shared functions that derive the same uppercased key and differ only in their integer and binary
''' mappings; unlisted types give String.
''' </summary>
Public Class DataMapping

    ''' <summary>
    ''' Results are mixed case: INT gives "int", INTEGER gives "Integer", and SMALLINT or BIGINT are
    ''' not listed, so they give String.
    ''' </summary>
    Public Shared Function data_type(ByVal sDType As String) As String
        Dim cur_type As String = "String"

        ' Keeps the text before the first "(", uppercased: "varchar(50)" gives "VARCHAR". A space
        ' before the parenthesis stays in the key, so "VARCHAR (50)" falls to the default String.
        ' Nothing throws.
        Dim cur_type_tmp As String = Mid(UCase(sDType), 1, IIf(sDType.IndexOf("(") > 0, sDType.IndexOf("("), sDType.Length))

        Select Case cur_type_tmp
            Case "TEXT", "CHAR", "VARCHAR", "NVARCHAR"
                cur_type = "String"
            Case "DATE", "DATETIME", "TIMESTAMP"
                cur_type = "String"
            Case "BIT", "BOOL"
                cur_type = "Boolean"
            Case "INT"
                cur_type = "int"
            Case "INTEGER"
                cur_type = "Integer"
            Case "DOUBLE", "REAL"
                cur_type = "Double"
            Case "NUMERIC"
                cur_type = "Double"
            Case "BLOB"
                cur_type = "Byte[]"
            ' Unknown or empty types map to String.
            Case Else
                cur_type = "String"
        End Select
        Return cur_type
    End Function

    ''' <summary>
    ''' Here all four integer spellings give "Int", e.g. "bigint(20)" keys as BIGINT, and BLOB gives
    ''' "Blob" instead of "Byte[]".
    ''' </summary>
    Public Shared Function bundle_data_type(ByVal sDType As String) As String
        Dim cur_type As String = "String"

        ' A "(" at index 0 fails the > 0 test, so "(x)" keeps the whole text as its key and ends
        ' in String.
        Dim cur_type_tmp As String = Mid(UCase(sDType), 1, IIf(sDType.IndexOf("(") > 0, sDType.IndexOf("("), sDType.Length))

        Select Case cur_type_tmp
            Case "TEXT", "CHAR", "VARCHAR", "NVARCHAR"
                cur_type = "String"
            Case "DATETIME", "TIMESTAMP", "DATE"
                cur_type = "String"
            Case "BIT", "BOOL"
                cur_type = "Boolean"
            Case "INT", "SMALLINT", "INTEGER", "BIGINT"
                cur_type = "Int"
            Case "DOUBLE", "REAL"
                cur_type = "Double"
            Case "NUMERIC"
                cur_type = "Double"
            Case "BLOB"
                cur_type = "Blob"
            Case Else
                cur_type = "String"
        End Select
        Return cur_type
    End Function

End Class
