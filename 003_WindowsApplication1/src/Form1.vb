Imports myGrid.Controls
Imports myGrid.Tables

Public Class Form1
    Inherits myGrid.Controls.Form


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Grid init method "
    ''' <summary>
    ''' Init function of the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub myGridInit()

        ' This only writes debug output, and Debug.WriteLine calls are removed from builds without
        ' DEBUG defined.
        System.Diagnostics.Debug.WriteLine("Enter myGridInit Method")

        System.Diagnostics.Debug.WriteLine("Leave myGridInit Method")

    End Sub
#End Region
End Class
