''' <summary>
''' Program-wide shared state kept as public module fields, which any code in the project can read
''' and write without qualification.
''' </summary>
Module Module2
    ''' <summary>
    ''' Upper bound 212 gives 213 bytes, indices 0 through 212.
    ''' </summary>
    Public pole(212) As Byte
    Public PrvokPoľa As Integer = 0
    ''' <summary>
    ''' Assigning 0 to a Boolean converts to False, so these flags start False.
    ''' </summary>
    Public koniec As Boolean = 0
    Public StlačenéHore As Boolean = 0, StlačenéDole As Boolean = 0
    Public dispStlačenéHore As Boolean = 0, dispStlačenéDole As Boolean = 0
    Public dispStlačenéVlavo As Boolean = 0, dispStlačenéVpravo As Boolean = 0
    ''' <summary>
    ''' With no As clause its type is Object, starting as an Integer 0.
    ''' </summary>
    Public StlačenieOpakované = 0

    Public KópiaBunky As String
    ''' <summary>
    ''' Upper bound 6 gives seven strings, indices 0 through 6.
    ''' </summary>
    Public KópiaBunky2(6) As String
    Public čStĺpcaKópie As Integer

    Public intHodnota As Integer
    Public strHodnota As String
    Public hodnotaZini As Integer

    Public NačítanýRozvrhPreInúÚstredňu As Boolean = 0

    Public l As Integer = 0
End Module
