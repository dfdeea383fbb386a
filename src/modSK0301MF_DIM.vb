''' <summary>マスターの一覧表 (列 CD, NM)</summary>
Public Module modSK0301MF_DIM

    ''' <summary>
    ''' Shared code-and-name tables, Nothing until a table is assigned, as the loaders in
    ''' modSK0301MF_Get do.
    ''' </summary>
    Public gdtb事業部 As DataTable
    Public gdtbSIIRE As DataTable
    Public gdtbTANTO As DataTable
    Public gdtbTENPO As DataTable
    Public gdtbBUMON As DataTable
    Public gdtbLABEL As DataTable
    Public gdtbCOLOR As DataTable
    Public gdtb季節 As DataTable
    Public gdtbSIZE As DataTable

End Module
