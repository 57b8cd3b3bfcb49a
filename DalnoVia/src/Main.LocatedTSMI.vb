' Pairs a menu item with the chain of menu items leading to it, and joins that chain into
' breadcrumb text.
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Text.Encoding
Imports NAudio
Imports DalnoVia.LRGB
Imports System.Security.Cryptography

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Class LocatedTSMI
        Public Item As ToolStripMenuItem
        Public Location As List(Of Object)
        Public Function GetLocationString()
            Dim v As String = ""
            ' Each element of Location is read as a ToolStripMenuItem, in list order.
            For Each j As ToolStripMenuItem In Location
                ' The separator goes only between names, so File then Open gives "File > Open",
                ' and an empty Location gives "".
                If v <> "" Then v += " > "
                v += j.Text
            Next
            Return v
        End Function
    End Class

End Class
