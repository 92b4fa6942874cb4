''' <summary>
''' A bag of plain settable properties with defaults: four strings (one empty), two date values, and
''' an unsigned counter that starts at 1.
''' </summary>
Public Class claXMLConfigPlugin_Jalrimex01

    Public Property Repertoire_Sortie As String = String.Empty
    Public Property Prefixe_Fichier As String = "DP_POUPD_"
    Public Property Extension_Fichier As String = ".xml"
    Public Property Date_Debut As Date = #1/1/2016#
    Public Property Compteur As ULong = 1
    Public Property Code_Interface As String = "DPP002"
    ''' <summary>
    ''' DateTime.MinValue remains here until another value is assigned.
    ''' </summary>
    Public Property Date_Dernier_Traitement As DateTime = DateTime.MinValue
End Class
