Option Explicit On

Imports System
Imports System.Security.Permissions
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Initialization "
    ''' <summary>
    ''' One handler, colCityMouseUp, serves all thirty boxes, and the MouseUp event supplies the
    ''' clicked box as its sender. Calling this method a second time would attach every handler
    ''' again, so colCityMouseUp would then run twice for each mouse release.
    ''' </summary>
    Private Sub InitializeCityCollection()
        AddHandler chkCity0.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity1.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity2.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity3.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity4.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity5.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity6.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity7.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity8.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity9.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity10.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity11.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity12.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity13.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity14.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity15.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity16.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity17.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity18.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity19.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity20.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity21.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity22.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity23.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity24.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity25.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity26.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity27.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity28.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)
        AddHandler chkCity29.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf colCityMouseUp)

        ' Boxes are added in the order of their numeric suffix, so chkCity0 comes first and
        ' chkCity29 last. Any code that picks a box by its position in colCity depends on this
        ' order, and inserting a new box partway through the list would shift every later
        ' position.
        colCity.Add(chkCity0)
        colCity.Add(chkCity1)
        colCity.Add(chkCity2)
        colCity.Add(chkCity3)
        colCity.Add(chkCity4)
        colCity.Add(chkCity5)
        colCity.Add(chkCity6)
        colCity.Add(chkCity7)
        colCity.Add(chkCity8)
        colCity.Add(chkCity9)
        colCity.Add(chkCity10)
        colCity.Add(chkCity11)
        colCity.Add(chkCity12)
        colCity.Add(chkCity13)
        colCity.Add(chkCity14)
        colCity.Add(chkCity15)
        colCity.Add(chkCity16)
        colCity.Add(chkCity17)
        colCity.Add(chkCity18)
        colCity.Add(chkCity19)
        colCity.Add(chkCity20)
        colCity.Add(chkCity21)
        colCity.Add(chkCity22)
        colCity.Add(chkCity23)
        colCity.Add(chkCity24)
        colCity.Add(chkCity25)
        colCity.Add(chkCity26)
        colCity.Add(chkCity27)
        colCity.Add(chkCity28)
        colCity.Add(chkCity29)
    End Sub
#End Region

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Settings are saved first, while the form and its controls still exist. sysIcon and the
        ' form are disposed explicitly because End stops the process at once, skipping the normal
        ' form closing and cleanup.
        frmSettings.SaveSettings()
        sysIcon.Dispose()
        Me.Dispose()
        End
    End Sub
    Private Sub tmrFixMe_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFixMe.Tick
        FixMe()
    End Sub

End Class
