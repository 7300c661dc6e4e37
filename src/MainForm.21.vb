Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MainForm
    Inherits Form

#Region "Control"

#End Region

End Class
