Imports Microsoft.Win32
Imports HtmlAgilityPack
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "------------------Buy Menu button ------------------------"

    ''' <summary>
    ''' WithEvents lets methods bind to this item's events with Handles clauses; renaming the field
    ''' breaks those bindings.
    ''' </summary>
    Friend WithEvents BuyNowMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
#Region "------------------Unlock Menu button ------------------------"

    Friend WithEvents UnlckMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
    Friend WithEvents HlpMenuItem As System.Windows.Forms.ToolStripMenuItem
#Region "------------------Timer Output ------------------------"

#End Region
#Region "------------------Registry Setting Output------------------------"

#End Region

End Class
