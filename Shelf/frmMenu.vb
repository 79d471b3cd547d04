''' <summary>
''' A navigation menu form that shows the current date and time in its status strip and opens other
''' forms as MDI children of ShelfNeo. Load sets a fixed border and the title, writes the time once,
''' then starts a 100 ms timer whose Tick handler keeps rewriting that label until FormClosed stops
''' it. Each button handler takes a VB default form instance, sets ShelfNeo as its MdiParent and
''' shows it. Every handler wraps its body in Try/Catch and hands errProc a handler tag plus the
''' full exception text instead of letting the exception escape the event.
''' </summary>
Public Class frmMenu
    Private Sub frmMenu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' The timer is stopped before disposal so no further Tick writes the time into a label
            ' on a form that has already been released.
            Timer.Stop()
            Me.Dispose()

        Catch ex As Exception
            ' Errors here are reported through errProc but do not cancel the close, since
            ' FormClosed runs after the form is already closing.
            errProc("frmMenu_FormClosed", ex.ToString)
        End Try

    End Sub

    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' FixedSingle keeps the menu's size fixed, so the button layout cannot be stretched by
            ' dragging the border.
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.Text = "＊＊＊　ShelfNeo業務NAVI　＊＊＊"
            ' The time is written once here so the label is not blank during the first 100 ms
            ' before the timer's first Tick.
            ToolStripStatusLabel.Text = Date.Now
            With Timer
                ' At 100 ms the label is refreshed about ten times a second. With the default
                ' Date-to-string format showing whole seconds, most ticks write the same text, but
                ' the displayed second changes promptly.
                .Interval = 100
                .Start()
            End With

        Catch ex As Exception
            errProc("frmMenu_Load", ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' All button handlers below follow this pattern. They reference the form class name as an
    ''' instance, which uses VB's default instance, so repeated clicks reuse one window per form
    ''' rather than creating new ones.
    ''' </summary>
    Private Sub btnInpDen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpDen.Click
        Try

            With frmInpDen
                ' MdiParent must be set before Show so the child opens inside ShelfNeo. If
                ' ShelfNeo is not an MDI container, WinForms throws here, and the Catch reports
                ' it.
                .MdiParent = ShelfNeo
                ' Calling Show on an already visible default instance opens no second copy. If
                ' that form was closed, its disposed default instance is replaced with a new one
                ' the next time it is accessed.
                .Show()
            End With

        Catch ex As Exception
            errProc("btnInpDen_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each tick overwrites the status label with the current local date and time, converted
    ''' implicitly to its default string form.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        Try

            ToolStripStatusLabel.Text = Date.Now

        Catch ex As Exception
            ' The tag passed here is "frmMenu_Timer_Tick" rather than the bare method name, so
            ' error text for this handler must be searched under that string.
            errProc("frmMenu_Timer_Tick", ex.ToString)
        End Try

    End Sub

    Private Sub btnShiNp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiNp.Click
        Try

            With frmNpShiire
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnShiNp_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPick.Click
        Try

            With frmPick
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnPick_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnShiharai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiharai.Click
        Try

            With frmShiharai
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnShiharai_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnKaikake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaikake.Click
        Try

            With frmKaikake
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnKaikake_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnShMoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShMoto.Click
        Try

            ' VB names are case-insensitive, so frmshMoto resolves to that form's default instance
            ' whatever casing its class declaration uses.
            With frmshMoto
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnShMoto_Click", ex.ToString)
        End Try

    End Sub


    Private Sub btnShSyohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShSyohin.Click

        Try

            With frmshSyohin
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnShSyohin_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnZaiko_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZaiko.Click

        Try

            With frmZaiko
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnZaiko_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnZaikoMei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZaikoMei.Click

        Try

            With frmZaikoMei
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnZaikoMei_Click", ex.ToString)
        End Try

    End Sub


    Private Sub btnTana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTana.Click

        Try

            With frmTana
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnTana_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnTgInp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTgInp.Click

        Try

            With frmTegINP
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnTgInp_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnTgPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTgPrt.Click

        Try

            With frmTegPRT
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnTgPrt_Click", ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' This handler and those after it follow the same open-as-MDI-child pattern. Each one passes
    ''' its own method name as the errProc tag.
    ''' </summary>
    Private Sub btnMT00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT00.Click

        Try

            With frmMT00
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT00_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnMT40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT40.Click

        Try

            With frmMT40
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT40_Click", ex.ToString)
        End Try

    End Sub


    Private Sub btnMT42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT42.Click

        Try

            ' Like every other button, this handler sets MdiParent again on each click.
            ' Reassigning the same parent to an already open child leaves it inside ShelfNeo.
            With frmMT42
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT42_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnMT48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT48.Click

        Try

            With frmMT48
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT48_Click", ex.ToString)
        End Try

    End Sub


    Private Sub btnMT49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT49.Click

        Try

            With frmMT49
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT49_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnMTBANK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMTBANK.Click

        Try

            With frmMTBANK
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMTBANK_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnMT30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT30.Click

        Try

            With frmMT30
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT30_Click", ex.ToString)
        End Try

    End Sub

    Private Sub btnMT10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMT10.Click

        Try

            With frmMT10
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnMT10_Click", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Opening frmImportFS30 follows the same pattern, so any exception thrown while constructing
    ''' that form's default instance surfaces in this Catch.
    ''' </summary>
    Private Sub btnImpSy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpSy.Click
        Try

            With frmImportFS30
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnImpSy_Click", ex.ToString)
        End Try
    End Sub

    Private Sub btnImpTk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTk.Click
        Try

            ' frmImportFT10 is opened in the same way, and errors are tagged "btnImpTk_Click" for
            ' errProc.
            With frmImportFT10
                .MdiParent = ShelfNeo
                .Show()
            End With

        Catch ex As Exception
            errProc("btnImpTk_Click", ex.ToString)
        End Try
    End Sub
End Class
