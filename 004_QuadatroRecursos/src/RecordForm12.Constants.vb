' The constants RecordForm12 names (the collector table, its access area and module, its icon and
' its record SQL) are declared in no file of the sources. Their values are not known: like the
' hidden strings of the placeholder resolver (StringResources) they hold "#" & their name and
' decode nothing, so the screen reaches the database with names that are not there.
Partial Public NotInheritable Class RecordForm12
    Private Const TabColetor As String = "#TabColetor"
    Private Const PROJETO As String = "#PROJETO"
    Private Const MODULO As String = "#MODULO"
    Private Const ImageColetor As String = "#ImageColetor"
    Private Const SQL_Coletor As String = "#SQL_Coletor"
End Class
