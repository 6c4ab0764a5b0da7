Imports System.Drawing.Text

Namespace FontCombo
''' <summary>
''' A combo box of the installed font names. Populate fills it; with showFonts True each name is
''' drawn in its own font.
''' </summary>
Public Class FontComboBox
    Inherits ComboBox

    ''' <summary>
    ''' Set by Populate and read on each item draw, so the choice holds until Populate is called
    ''' again.
    ''' </summary>
    Private showFonts As Boolean

    Public Sub Populate(ByVal showFonts As Boolean)
        Me.showFonts = showFonts
        ' Clearing first makes a repeat call replace the list instead of appending every name a
        ' second time.
        Items.Clear()
        Using fonts As New InstalledFontCollection()
            For Each family As FontFamily In fonts.Families
                Items.Add(family.Name)
            Next
        End Using
    End Sub

    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
        ' Every row is the control's own font height plus 4 pixels, whatever font the item is
        ' drawn in.
        e.ItemHeight = Font.Height + 4
        MyBase.OnMeasureItem(e)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        ' Index is -1 when there is no item to draw, so only background and focus rectangle
        ' appear.
        If e.Index >= 0 Then
            Dim name As String = CStr(Items(e.Index))
            Dim itemFont As Font = Font
            If showFonts Then
                Try
                    ' A name that cannot build a Font raises ArgumentException, which is swallowed
                    ' so the item keeps the box's own Font.
                    itemFont = New Font(name, Font.Size)
                Catch ex As ArgumentException
                End Try
            End If
            TextRenderer.DrawText(e.Graphics, name, itemFont, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class
End Namespace
