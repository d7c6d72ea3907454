' Stand-in for Telerik UI for WPF, which no registry serves: only the controls that MainWindow uses,
' built on the plain WPF controls.
<Assembly: System.Windows.Markup.XmlnsDefinition("http://schemas.telerik.com/2008/xaml/presentation", "Telerik.Windows.Controls")>

''' <summary>
''' Shows all its tiles at once in an even grid.
''' </summary>
Public Class RadTileView
    Inherits System.Windows.Controls.Primitives.UniformGrid
End Class

''' <summary>
''' One tile; its content is one carousel.
''' </summary>
Public Class RadTileViewItem
    Inherits System.Windows.Controls.ContentControl
End Class

''' <summary>
''' A selectable list whose items are laid out by a RadCarouselPanel; a click selects an item and
''' SelectedItem returns the item itself.
''' </summary>
Public Class RadCarousel
    Inherits System.Windows.Controls.ListBox

    Public Sub New()
        ItemsPanel = New System.Windows.Controls.ItemsPanelTemplate(New System.Windows.FrameworkElementFactory(GetType(RadCarouselPanel)))
    End Sub

    ''' <summary>
    ''' The panel is made by the first layout pass, which the window's first Activated event comes
    ''' before, so the carousel is measured here to make it and its item slots.
    ''' </summary>
    Public Function FindCarouselPanel() As RadCarouselPanel
        Measure(New System.Windows.Size(Double.PositiveInfinity, Double.PositiveInfinity))
        Return CType(System.Windows.Media.VisualTreeHelper.GetParent(ItemContainerGenerator.ContainerFromIndex(0)), RadCarouselPanel)
    End Function
End Class

''' <summary>
''' Lays its items out in a row of card-sized slots, starting from the item the carousel has been
''' turned to, so that an item without content of its own can still be clicked.
''' </summary>
Public Class RadCarouselPanel
    Inherits System.Windows.Controls.Panel

    Shared ReadOnly oKarte As New System.Windows.Size(160, 120)
    Dim xErstes As Int32

    ''' <summary>
    ''' Turns the carousel n items forward, wrapping round.
    ''' </summary>
    Public Sub MoveBy(ByVal n As Int32)
        Dim xAnzahl As Int32 = InternalChildren.Count
        If xAnzahl = 0 Then Return
        xErstes = ((xErstes + n) Mod xAnzahl + xAnzahl) Mod xAnzahl
        InvalidateArrange()
    End Sub

    Protected Overrides Function MeasureOverride(ByVal oVerfuegbar As System.Windows.Size) As System.Windows.Size
        For Each oKind As System.Windows.UIElement In InternalChildren
            oKind.Measure(oKarte)
        Next
        Return New System.Windows.Size(oKarte.Width * InternalChildren.Count, oKarte.Height)
    End Function

    Protected Overrides Function ArrangeOverride(ByVal oGroesse As System.Windows.Size) As System.Windows.Size
        Dim xAnzahl As Int32 = InternalChildren.Count
        For i As Int32 = 0 To xAnzahl - 1
            InternalChildren((xErstes + i) Mod xAnzahl).Arrange(New System.Windows.Rect(New System.Windows.Point(i * oKarte.Width, 0), oKarte))
        Next
        Return oGroesse
    End Function
End Class
