''' <summary>
''' The paths that ucCheckout hands to its CheckoutHelper. The program that shows ucCheckout
''' sets them.
''' </summary>
Public Class BegehungMain
    ''' <summary>The offline app's file.</summary>
    Public Shared Property RGOfflineAppPath As String
    ''' <summary>The offline app's folder.</summary>
    Public Shared Property RGOfflineAppFolder As String
    ''' <summary>The folder holding the RG databases BGH__&lt;guid&gt;.sdf.</summary>
    Public Shared Property RGDataPath As String
End Class
