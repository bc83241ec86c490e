' Stand-in for ZDBL.ClassMdbUtils, an outside helper library that can't be had here: whether a
' table, or a column of a table, exists in the database of an ADOX catalog. Names are matched
' without regard to case or to full-width and ASCII letters and digits, as Jet matched them.
Namespace ZDBL

    Public Class ClassMdbUtils

        Public Shared Function TableExist(ByVal cat As ADOX.Catalog, ByVal tableName As String) As Boolean
            Dim key As String = ADODB.Jet.NameKey(tableName)
            Return cat.TableNames().Exists(Function(n) ADODB.Jet.NameKey(n) = key)
        End Function

        Public Shared Function FieldExist(ByVal cat As ADOX.Catalog, ByVal tableName As String, ByVal fieldName As String) As Boolean
            Dim tkey As String = ADODB.Jet.NameKey(tableName)
            Dim table As String = cat.TableNames().Find(Function(n) ADODB.Jet.NameKey(n) = tkey)
            If table Is Nothing Then Return False
            Dim key As String = ADODB.Jet.NameKey(fieldName)
            Return cat.ColumnNames(table).Exists(Function(n) ADODB.Jet.NameKey(n) = key)
        End Function

    End Class

End Namespace
