' Animates the left-hand menu as a column of panels that slide down or up on a timer when a menu
' item is opened, then shows a details panel under the chosen item. Timer2_Tick keeps its state in
' form fields: btnClick1 picks the item, ControlPosition picks the direction and which panels
' travel together, SetHeight carries the running offset from tick to tick, and CheckBool gates all
' movement. Each tick moves the panels one step. The tick that passes the stopping test snaps the
' moved panels to their final places, stops the timer, resets SetHeight, records
' ControlPositionNew and raises CheckLeftPanelCompletion. Option Compare Text makes every Select
' Case string match here case-insensitive.
Option Compare Text

Imports System.Security.Cryptography
Imports DataAccessLayer.Classes
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports System.Drawing.Printing

Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per timer interval while a slide is in progress. The caller sets btnClick1,
    ''' ControlPosition and a starting SetHeight, then enables Timer2, and this handler stops the
    ''' timer itself when the slide finishes. If btnClick1 or ControlPosition matches no case, the
    ''' tick moves nothing and does not stop the timer, so each new ControlPosition string needs its
    ''' own branch here.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Cleared at the start of every tick and set True only on the finishing tick. Because the
        ' timer stops on that tick, the flag stays True until the next slide's first tick, so code
        ' that reads it between ticks sees True only after the panels have settled.
        CheckLeftPanelCompletion = False
        ' Reassigned on every tick, so an interval set by the caller applies only to the first
        ' tick; every later tick fires after 100 ms.
        Timer2.Interval = 100

        ' Each branch also adds 80 after a downward move or subtracts 80 after an upward move, so
        ' the net step is +85 per tick going down and -75 per tick going up. Example: a down slide
        ' that starts with SetHeight at 10 uses offsets 15, 100, 185 and so on on successive
        ' ticks.
        SetHeight = SetHeight + 5
        ' When any item from 27EQ downward finishes its slide, CheckBool is set True, and from
        ' then on every tick skips all movement until CheckBool is False again. The Org, 24Q, 26Q
        ' and 27Q branches never assign CheckBool.
        If (CheckBool = False) Then
            ' btnClick1 names the clicked menu item. Each item's branch moves only the panels
            ' below that item (when sliding down) or the item and the panels that travel with it
            ' (when sliding up).
            Select Case btnClick1
                Case "Org"
                    ' Org has only a downward case here. Any other ControlPosition falls through,
                    ' and the tick does nothing.
                    Select Case (ControlPosition)
                        ' Pushes every panel under the Organization panel down as one block. Each
                        ' panel sits one whole SecondPanelHeight below the one before it, measured
                        ' from the form's Top plus SetHeight. With Me.Top 0, SecondPanelHeight 40
                        ' and SetHeight 15, the tops are 15, 55, 95 and so on, up to 335 for
                        ' pnlExitSecond.
                        Case "OrgDown"
                            pnlForm24Q.Top = Me.Top + SetHeight
                            pnlForm26Q.Top = Me.Top + SetHeight + SecondPanelHeight
                            pnlForm27Q.Top = Me.Top + SetHeight + (SecondPanelHeight * 2)
                            pnlForm27EQ.Top = Me.Top + SetHeight + (SecondPanelHeight * 3)
                            pnlGenerateFVU.Top = Me.Top + SetHeight + (SecondPanelHeight * 4)
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' Stopping test for every downward case: the block stops once the last
                            ' panel's bottom edge reaches or passes Panel6's top. The last step
                            ' can overshoot by up to one step, so the block is then rebuilt upward
                            ' from Panel6 instead of being left where that step put it.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                ' Bottom minus Height equals Top, so pnlExitSecond is placed one
                                ' SecondPanelHeight above Panel6's top. Each following line places
                                ' the next panel one SecondPanelHeight above the panel just
                                ' placed. With Panel6.Top 600 and SecondPanelHeight 40, the tops
                                ' become 560, 520, 480 and so on, ending at 240 for pnlForm24Q.
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                pnlGenerateFVU.Top = pnlDataBank.Bottom - pnlDataBank.Height - SecondPanelHeight
                                pnlForm27EQ.Top = pnlGenerateFVU.Bottom - pnlGenerateFVU.Height - SecondPanelHeight
                                pnlForm27Q.Top = pnlForm27EQ.Bottom - pnlForm27EQ.Height - SecondPanelHeight
                                pnlForm26Q.Top = pnlForm27Q.Bottom - pnlForm27Q.Height - SecondPanelHeight
                                pnlForm24Q.Top = pnlForm26Q.Bottom - pnlForm26Q.Height - SecondPanelHeight
                                ' Finishing sequence used by every branch: raise the completion
                                ' flag, stop the timer, reset SetHeight, fill and place
                                ' pnlDetails, then store ControlPositionNew.
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                ' The reset to 10 is not the final value. The +80 after this If
                                ' still runs on the finishing tick, so SetHeight leaves the
                                ' handler at 90.
                                SetHeight = 10
                                ' Only the Org branch resizes pnlOrganization, shrinking it to one
                                ' SecondPanelHeight. This must come before pnlDetails is placed,
                                ' because pnlDetails is positioned from pnlOrganization's new
                                ' height.
                                pnlOrganization.Height = SecondPanelHeight
                                ' The Organization details fill link labels A to D with fixed
                                ' captions and hide LinkLabelE. The other items call a Show
                                ' routine instead of setting captions here.
                                LinkLabelA.Text = "Create New Organization"
                                LinkLabelB.Text = "Home"
                                LinkLabelC.Text = "Edit Organization"
                                LinkLabelD.Text = "Remove Organization"
                                LinkLabelB.Visible = True
                                LinkLabelC.Visible = True
                                LinkLabelD.Visible = True
                                LinkLabelE.Visible = False
                                ' pnlDetails opens directly under the Organization panel, in the
                                ' space left by pushing the other panels down.
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlOrganization.Top + pnlOrganization.Height
                                ' ControlPositionNew keeps the ControlPosition value of the layout
                                ' just reached, so it is still available after the timer has
                                ' stopped.
                                ControlPositionNew = ControlPosition
                            End If
                            ' Runs on every tick, the finishing tick included.
                            SetHeight = SetHeight + 80
                        Case Else
                    End Select
                ' 24Q can slide down, which opens the space below it, or slide up, which moves
                ' pnlForm24Q alone toward the Organization panel.
                Case "24Q"
                    Select Case (ControlPosition)
                        ' pnlForm24Q itself does not move. The first panel below it starts one
                        ' SecondPanelHeight below the offset. In every downward case except
                        ' DataBank, a panel in menu position k is placed (k - 1) times
                        ' SecondPanelHeight below Me.Top + SetHeight.
                        Case "24QDown"
                            pnlForm26Q.Top = Me.Top + SetHeight + SecondPanelHeight
                            pnlForm27Q.Top = Me.Top + SetHeight + (SecondPanelHeight * 2)
                            pnlForm27EQ.Top = Me.Top + SetHeight + (SecondPanelHeight * 3)
                            pnlGenerateFVU.Top = Me.Top + SetHeight + (SecondPanelHeight * 4)
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' Same stop at Panel6 and upward rebuild as the Org branch, but the
                            ' rebuild stops at pnlForm26Q because pnlForm24Q never moved.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                pnlGenerateFVU.Top = pnlDataBank.Bottom - pnlDataBank.Height - SecondPanelHeight
                                pnlForm27EQ.Top = pnlGenerateFVU.Bottom - pnlGenerateFVU.Height - SecondPanelHeight
                                pnlForm27Q.Top = pnlForm27EQ.Bottom - pnlForm27EQ.Height - SecondPanelHeight
                                pnlForm26Q.Top = pnlForm27Q.Bottom - pnlForm27Q.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' pnlDetails is anchored to the bottom of pnlForm24Q, which this
                                ' branch left in place, so its position does not depend on how far
                                ' the last step overshot.
                                pnlDetails.Top = pnlForm24Q.Top + pnlForm24Q.Height
                                Show24Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            ' Leaves SetHeight at 90 after a finish, as in the Org branch.
                            SetHeight = SetHeight + 80
                        ' In upward cases SetHeight is used as the moving panel's absolute Top,
                        ' with no Me.Top added. The value SetHeight holds when the timer starts
                        ' therefore decides where pnlForm24Q starts, and each tick then moves it
                        ' 75 pixels higher.
                        Case "24QUp"
                            pnlForm24Q.Top = SetHeight
                            ' Stops once pnlForm24Q's top is less than one SecondPanelHeight below
                            ' pnlOrganization's top, meaning the two panels touch or overlap. With
                            ' pnlOrganization.Top 0 and SecondPanelHeight 40, the test passes as
                            ' soon as pnlForm24Q.Top drops below 40.
                            If pnlOrganization.Top > pnlForm24Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' Snaps to slot 1. In every upward case a panel's final Top is its
                                ' menu position times SecondPanelHeight: 24Q 1, 26Q 2, 27Q 3, 27EQ
                                ' 4, GenerateFVU 5, DataBank 6, Reports 7.
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlDetails.Top = pnlForm24Q.Top + pnlForm24Q.Height
                                Show24Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            ' Runs on the finishing tick as well, so SetHeight leaves at -70 after
                            ' the reset to 10 above.
                            SetHeight = SetHeight - 80

                        Case Else
                    End Select

                ' 26Q has one downward case and two upward ones. 26QUp moves 26Q alone, and
                ' 26Q24QUp carries pnlForm24Q along one SecondPanelHeight above it.
                Case "26Q"
                    Select Case (ControlPosition)
                        ' Only the panels from 27Q down move, so pnlForm24Q and pnlForm26Q keep
                        ' their places. 27Q starts two panel heights below the offset.
                        Case "26QDown"
                            pnlForm27Q.Top = Me.Top + SetHeight + (SecondPanelHeight * 2)
                            pnlForm27EQ.Top = Me.Top + SetHeight + (SecondPanelHeight * 3)
                            pnlGenerateFVU.Top = Me.Top + SetHeight + (SecondPanelHeight * 4)
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' The rebuild above Panel6 ends at pnlForm27Q, the highest panel this
                            ' branch moved.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                pnlGenerateFVU.Top = pnlDataBank.Bottom - pnlDataBank.Height - SecondPanelHeight
                                pnlForm27EQ.Top = pnlGenerateFVU.Bottom - pnlGenerateFVU.Height - SecondPanelHeight
                                pnlForm27Q.Top = pnlForm27EQ.Bottom - pnlForm27EQ.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' pnlDetails goes under pnlForm26Q, which stayed fixed during this
                                ' slide.
                                pnlDetails.Top = pnlForm26Q.Top + pnlForm26Q.Height
                                Show26Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' 26Q moves alone. It finishes when it comes within one SecondPanelHeight
                        ' of pnlForm24Q's top, then snaps to slot 2.
                        Case "26QUp"
                            pnlForm26Q.Top = SetHeight
                            If pnlForm24Q.Top > pnlForm26Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' Two panel heights down, directly below pnlForm24Q when
                                ' pnlForm24Q is in slot 1.
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlDetails.Top = pnlForm26Q.Top + pnlForm26Q.Height
                                Show26Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves 24Q and 26Q as a pair, with 24Q one SecondPanelHeight above 26Q.
                        Case "26Q24QUp"
                            pnlForm24Q.Top = SetHeight - SecondPanelHeight
                            pnlForm26Q.Top = SetHeight
                            ' This stop test uses a fixed 50-pixel margin instead of
                            ' SecondPanelHeight. With pnlOrganization.Top 0, it finishes once
                            ' pnlForm24Q.Top is below 50.
                            If pnlOrganization.Top > pnlForm24Q.Top - 50 Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' Both panels snap to slots 1 and 2, however far the last step
                                ' overshot.
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = (SecondPanelHeight * 2)
                                pnlDetails.Top = pnlForm26Q.Top + pnlForm26Q.Height
                                Show26Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            ' As in the other upward branches, SetHeight leaves at -70 after a
                            ' finish.
                            SetHeight = SetHeight - 80
                        Case Else
                    End Select
                ' 27Q has one downward case and three upward ones. The upward cases move 27Q
                ' alone, move it with 26Q, or move it with 26Q and 24Q.
                Case "27Q"
                    Select Case (ControlPosition)
                        ' Moves 27EQ and the panels below it. 27EQ starts three panel heights
                        ' below the offset, and 24Q to 27Q stay where they are.
                        Case "27QDown"
                            pnlForm27EQ.Top = Me.Top + SetHeight + (SecondPanelHeight * 3)
                            pnlGenerateFVU.Top = Me.Top + SetHeight + (SecondPanelHeight * 4)
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' Same bottom stop as above. The rebuild reaches up to pnlForm27EQ
                            ' only.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                pnlGenerateFVU.Top = pnlDataBank.Bottom - pnlDataBank.Height - SecondPanelHeight
                                pnlForm27EQ.Top = pnlGenerateFVU.Bottom - pnlGenerateFVU.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' pnlDetails goes under pnlForm27Q, which this branch did not
                                ' move.
                                pnlDetails.Top = pnlForm27Q.Top + pnlForm27Q.Height
                                Show27Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' 27Q moves alone. It stops against pnlForm26Q and snaps to slot 3.
                        Case "27QUp"
                            pnlForm27Q.Top = SetHeight
                            ' Finishes when pnlForm27Q.Top is less than one SecondPanelHeight
                            ' below pnlForm26Q.Top.
                            If pnlForm26Q.Top > pnlForm27Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlDetails.Top = pnlForm27Q.Top + pnlForm27Q.Height
                                Show27Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves 26Q and 27Q as a pair, with 26Q one SecondPanelHeight above. The
                        ' stop test against pnlForm24Q uses a fixed 50-pixel margin, as in
                        ' 26Q24QUp.
                        Case "27Q26QUp"
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight
                            pnlForm27Q.Top = SetHeight
                            ' With pnlForm24Q.Top 40, this passes once pnlForm26Q.Top is below 90.
                            If pnlForm24Q.Top > pnlForm26Q.Top - 50 Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = (SecondPanelHeight * 3)
                                pnlDetails.Top = pnlForm27Q.Top + pnlForm27Q.Height
                                Show27Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves three panels together, with 24Q two panel heights above 27Q and
                        ' 26Q one above.
                        Case "27Q24QUp"
                            pnlForm24Q.Top = SetHeight - (SecondPanelHeight * 2)
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight
                            pnlForm27Q.Top = SetHeight
                            ' Uses the 50-pixel margin against pnlOrganization. The three panels
                            ' then snap to slots 1 to 3.
                            If pnlOrganization.Top > pnlForm24Q.Top - 50 Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = (SecondPanelHeight * 3)
                                pnlDetails.Top = pnlForm27Q.Top + pnlForm27Q.Height
                                Show27Q()
                                pnlDetails.Visible = True
                                ControlPositionNew = ControlPosition
                                ' Only this branch returns right after finishing. The subtraction
                                ' below is skipped, so SetHeight stays at 10 instead of ending at
                                ' -70.
                                Exit Sub
                            End If
                            SetHeight = SetHeight - 80
                        ' An unknown ControlPosition for 27Q returns without moving anything and
                        ' without stopping the timer.
                        Case Else : Exit Sub
                    End Select
                ' From this item on, every finishing branch also sets CheckBool True, which makes
                ' every later tick skip all movement.
                Case "27EQ"
                    Select Case (ControlPosition)
                        ' Only GenerateFVU and the panels below it move. GenerateFVU starts four
                        ' panel heights below the offset.
                        Case "27EQDown"
                            pnlGenerateFVU.Top = Me.Top + SetHeight + (SecondPanelHeight * 4)
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' The rebuild above Panel6 ends at pnlGenerateFVU, the highest panel
                            ' moved here.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                pnlGenerateFVU.Top = pnlDataBank.Bottom - pnlDataBank.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ' Here Show27EQ runs before pnlDetails is moved. pnlDetails is
                                ' then placed under pnlForm27EQ, which this branch left in place.
                                Show27EQ()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlForm27EQ.Top + pnlForm27EQ.Height
                                ' With CheckBool True, the guard at the top of the handler blocks
                                ' every later tick. If the timer is enabled again, the panels
                                ' still do not move until CheckBool is False again.
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' 27EQ moves alone. It stops against pnlForm27Q and snaps to slot 4.
                        Case "27EQUp"
                            pnlForm27EQ.Top = SetHeight
                            ' Finishes when pnlForm27EQ comes within one SecondPanelHeight of
                            ' pnlForm27Q's top.
                            If pnlForm27Q.Top > pnlForm27EQ.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                Show27EQ()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlForm27EQ.Top + pnlForm27EQ.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves 27Q and 27EQ as a pair. Unlike the 26Q and 27Q pair cases, the
                        ' margin is SecondPanelHeight, not 50, and it is tested against
                        ' pnlForm26Q.
                        Case "27EQ27QUp"
                            pnlForm27EQ.Top = SetHeight
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight
                            ' With SecondPanelHeight 40 and pnlForm26Q.Top 80, this passes once
                            ' pnlForm27Q.Top drops below 120.
                            If pnlForm26Q.Top > pnlForm27Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                Show27EQ()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlForm27EQ.Top + pnlForm27EQ.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves three panels, with 26Q two panel heights above 27EQ. The stop test
                        ' is against pnlForm24Q, and the panels then snap to slots 2 to 4.
                        Case "27EQ26QUp"
                            pnlForm27EQ.Top = SetHeight
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight
                            pnlForm26Q.Top = SetHeight - (SecondPanelHeight * 2)
                            ' Finishes when pnlForm26Q comes within one SecondPanelHeight of
                            ' pnlForm24Q's top.
                            If pnlForm24Q.Top > pnlForm26Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                Show27EQ()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlForm27EQ.Top + pnlForm27EQ.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' All four form panels move as one block with 24Q on top. Example with
                        ' SecondPanelHeight 40 and SetHeight 200: the tops are 80, 120, 160 and
                        ' 200.
                        Case "27EQ24QUp"
                            pnlForm27EQ.Top = SetHeight
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight
                            pnlForm26Q.Top = SetHeight - (SecondPanelHeight * 2)
                            pnlForm24Q.Top = SetHeight - (SecondPanelHeight * 3)
                            ' With pnlOrganization.Top 0 and the example above, 0 > 80 - 40 is
                            ' false, so the slide continues. The test first passes when
                            ' pnlForm24Q.Top drops below 40.
                            If pnlOrganization.Top > pnlForm24Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                Show27EQ()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlForm27EQ.Top + pnlForm27EQ.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' An unknown ControlPosition for 27EQ returns without moving anything and
                        ' leaves the timer running.
                        Case Else : Exit Sub
                    End Select
                ' GenerateFVU has one downward case and five upward ones. Each upward case is
                ' named by the topmost panel that travels with GenerateFVU, from 27EQ up to 24Q.
                Case "FVU"
                    Select Case (ControlPosition)
                        ' DataBank and the panels below it move. DataBank starts five panel
                        ' heights below the offset.
                        Case "FVUDown"
                            pnlDataBank.Top = Me.Top + SetHeight + (SecondPanelHeight * 5)
                            pnlReports.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 8)
                            ' This branch disables the timer before rebuilding the stack and calls
                            ' Stop afterwards, where the other branches do both first. The handler
                            ' runs to its end either way, so the final layout is the same.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                ' The rebuild above Panel6 covers only the four panels this branch
                                ' moved, ending at pnlDataBank.
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                pnlDataBank.Top = pnlReports.Bottom - pnlReports.Height - SecondPanelHeight
                                Timer2.Stop()
                                SetHeight = 10
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' GenerateFVU moves alone. It stops within one SecondPanelHeight of
                        ' pnlForm27EQ's top and snaps to slot 5.
                        Case "FVUUp"
                            pnlGenerateFVU.Top = SetHeight
                            ' With SecondPanelHeight 40 and pnlForm27EQ.Top 160, this passes once
                            ' pnlGenerateFVU.Top drops below 200.
                            If pnlForm27EQ.Top > pnlGenerateFVU.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves 27EQ and GenerateFVU as a pair, then snaps them to slots 4 and 5.
                        Case "FVU27EQUp"
                            pnlGenerateFVU.Top = SetHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight
                            ' The pair stops against pnlForm27Q, the first panel above it that
                            ' stays fixed.
                            If pnlForm27Q.Top > pnlForm27EQ.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves 27Q, 27EQ and GenerateFVU, one SecondPanelHeight apart, and stops
                        ' against pnlForm26Q. Multiplication binds tighter than subtraction, so
                        ' SetHeight - SecondPanelHeight * 2 subtracts two panel heights.
                        Case "FVU27QUp"
                            pnlGenerateFVU.Top = SetHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight
                            ' The topmost moving panel is the one tested against the fixed panel
                            ' above it.
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 2
                            If pnlForm26Q.Top > pnlForm27Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves four panels, from 26Q to GenerateFVU. The stop test is against
                        ' pnlForm24Q, and the panels then snap to slots 2 to 5.
                        Case "FVU26QUp"
                            pnlGenerateFVU.Top = SetHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 3
                            If pnlForm24Q.Top > pnlForm26Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves five panels, from 24Q to GenerateFVU. Example with
                        ' SecondPanelHeight 40 and SetHeight 240: the tops are 80, 120, 160, 200
                        ' and 240.
                        Case "FVU24QUp"
                            pnlGenerateFVU.Top = SetHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm24Q.Top = SetHeight - SecondPanelHeight * 4
                            ' The stop test is against pnlOrganization. The panels then snap to
                            ' slots 1 to 5.
                            If pnlOrganization.Top > pnlForm24Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                ShowGenerateFVU()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlGenerateFVU.Top + pnlGenerateFVU.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            ' SetHeight leaves at -70 after a finish, as in the other upward
                            ' cases.
                            SetHeight = SetHeight - 80
                        Case Else : Exit Sub
                    End Select
                ' DataBank's upward cases are named by the topmost panel that travels with it,
                ' from GenerateFVU up to 24Q.
                Case "DataBank"
                    Select Case (ControlPosition)
                        ' Unlike the other downward cases, the offsets here start from zero:
                        ' pnlReports sits at Me.Top + SetHeight, with Help and Exit one and two
                        ' panel heights below it. Only these three panels move.
                        Case "DataBankDown"
                            pnlReports.Top = Me.Top + SetHeight
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + SecondPanelHeight
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 2)
                            ' Only three panels are rebuilt above Panel6, so pnlReports ends three
                            ' SecondPanelHeight above Panel6's top.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                pnlReports.Top = pnlSecondMenuHelp.Bottom - pnlSecondMenuHelp.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ShowDataBank()
                                pnlDetails.Visible = True
                                ' pnlDetails is placed under pnlDataBank, which this branch did
                                ' not move.
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' DataBank moves alone. It stops within one SecondPanelHeight of
                        ' pnlGenerateFVU's top and snaps to slot 6.
                        Case "DataBankUp"
                            pnlDataBank.Top = SetHeight
                            ' With SecondPanelHeight 40 and pnlGenerateFVU.Top 200, this passes
                            ' once pnlDataBank.Top drops below 240.
                            If pnlGenerateFVU.Top > pnlDataBank.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves GenerateFVU and DataBank as a pair, stops against pnlForm27EQ,
                        ' then snaps them to slots 5 and 6.
                        Case "DataBankGenerateFVUUp"
                            pnlDataBank.Top = SetHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight
                            If pnlForm27EQ.Top > pnlGenerateFVU.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves three panels from 27EQ to DataBank, stops against pnlForm27Q, then
                        ' snaps them to slots 4 to 6.
                        Case "DataBank27EQUp"
                            pnlDataBank.Top = SetHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 2
                            If pnlForm27Q.Top > pnlForm27EQ.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves four panels from 27Q to DataBank, stops against pnlForm26Q, then
                        ' snaps them to slots 3 to 6.
                        Case "DataBank27QUp"
                            pnlDataBank.Top = SetHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 3
                            If pnlForm26Q.Top > pnlForm27Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves five panels from 26Q to DataBank, stops against pnlForm24Q, then
                        ' snaps them to slots 2 to 6.
                        Case "DataBank26QUp"
                            pnlDataBank.Top = SetHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 4
                            If pnlForm24Q.Top > pnlForm26Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                ' This branch resets SetHeight to 80 instead of 10. The
                                ' subtraction after the If then brings it to 0.
                                SetHeight = 80
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            ' Runs on the finishing tick too, giving the 0 noted above.
                            SetHeight = SetHeight - 80
                        ' Moves six panels from 24Q to DataBank, one SecondPanelHeight apart, with
                        ' 24Q five panel heights above DataBank.
                        Case "DataBank24QUp"
                            pnlDataBank.Top = SetHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 4
                            pnlForm24Q.Top = SetHeight - SecondPanelHeight * 5
                            ' The stop test is against pnlOrganization. The six panels then snap
                            ' to slots 1 to 6.
                            If pnlOrganization.Top > pnlForm24Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ShowDataBank()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlDataBank.Top + pnlDataBank.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        Case Else : Exit Sub
                    End Select
                ' Reports has one downward case and six upward ones. Each upward case is named by
                ' the topmost panel that travels with Reports.
                Case "Reports"
                    Select Case (ControlPosition)
                        ' Only pnlSecondMenuHelp and pnlExitSecond move, at six and seven panel
                        ' heights below the offset.
                        Case "ReportsDown"
                            pnlSecondMenuHelp.Top = Me.Top + SetHeight + (SecondPanelHeight * 6)
                            pnlExitSecond.Top = Me.Top + SetHeight + (SecondPanelHeight * 7)
                            ' Only those two panels are rebuilt above Panel6, with
                            ' pnlSecondMenuHelp ending two SecondPanelHeight above Panel6's top.
                            If pnlExitSecond.Bottom >= Panel6.Top Then
                                pnlExitSecond.Top = Panel6.Bottom - Panel6.Height - SecondPanelHeight
                                pnlSecondMenuHelp.Top = pnlExitSecond.Bottom - pnlExitSecond.Height - SecondPanelHeight
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                ShowReports()
                                pnlDetails.Visible = True
                                ' pnlDetails goes under pnlReports, which this downward slide left
                                ' in place.
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight + 80
                        ' Reports moves alone. It stops within one SecondPanelHeight of
                        ' pnlDataBank's top and snaps to slot 7.
                        Case "ReportsUp"
                            pnlReports.Top = SetHeight
                            ' With SecondPanelHeight 40 and pnlDataBank.Top 240, this passes once
                            ' pnlReports.Top drops below 280.
                            If pnlDataBank.Top > pnlReports.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves DataBank and Reports as a pair, stops against pnlGenerateFVU, then
                        ' snaps them to slots 6 and 7.
                        Case "ReportsDataBankUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            If pnlGenerateFVU.Top > pnlDataBank.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlDataBank.Top = SecondPanelHeight * 6
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves three panels from GenerateFVU to Reports, stops against
                        ' pnlForm27EQ, then snaps them to slots 5 to 7.
                        Case "ReportsGenerateFVUUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight * 2
                            If pnlForm27EQ.Top > pnlGenerateFVU.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves four panels from 27EQ to Reports, stops against pnlForm27Q, then
                        ' snaps them to slots 4 to 7.
                        Case "Reports27EQUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 3
                            If pnlForm27Q.Top > pnlForm27EQ.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves five panels from 27Q to Reports, stops against pnlForm26Q, then
                        ' snaps them to slots 3 to 7.
                        Case "Reports27QUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 4
                            If pnlForm26Q.Top > pnlForm27Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves six panels from 26Q to Reports, stops against pnlForm24Q, then
                        ' snaps them to slots 2 to 7.
                        Case "Reports26QUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 4
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 5
                            If pnlForm24Q.Top > pnlForm26Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        ' Moves every panel between pnlOrganization and the help panel, seven in
                        ' all, with 24Q six panel heights above Reports. Example with
                        ' SecondPanelHeight 40 and SetHeight 300: the tops run from 60 up to 300.
                        Case "Reports24QUp"
                            pnlReports.Top = SetHeight
                            pnlDataBank.Top = SetHeight - SecondPanelHeight
                            pnlGenerateFVU.Top = SetHeight - SecondPanelHeight * 2
                            pnlForm27EQ.Top = SetHeight - SecondPanelHeight * 3
                            pnlForm27Q.Top = SetHeight - SecondPanelHeight * 4
                            pnlForm26Q.Top = SetHeight - SecondPanelHeight * 5
                            pnlForm24Q.Top = SetHeight - SecondPanelHeight * 6
                            ' With pnlOrganization.Top 0 and the example above, 0 > 60 - 40 is
                            ' false, so the slide continues. The test first passes when
                            ' pnlForm24Q.Top drops below 40.
                            If pnlOrganization.Top > pnlForm24Q.Top - SecondPanelHeight Then
                                CheckLeftPanelCompletion = True
                                Timer2.Enabled = False
                                Timer2.Stop()
                                SetHeight = 10
                                pnlForm24Q.Top = SecondPanelHeight
                                pnlForm26Q.Top = SecondPanelHeight * 2
                                pnlForm27Q.Top = SecondPanelHeight * 3
                                pnlForm27EQ.Top = SecondPanelHeight * 4
                                pnlGenerateFVU.Top = SecondPanelHeight * 5
                                pnlDataBank.Top = SecondPanelHeight * 6
                                ' pnlReports ends in slot 7. With SecondPanelHeight 40 and a
                                ' Reports panel 40 high, pnlDetails opens at 320 on the next
                                ' lines.
                                pnlReports.Top = SecondPanelHeight * 7
                                ShowReports()
                                pnlDetails.Visible = True
                                ' pnlDetails is placed from the snapped position of pnlReports, so
                                ' it lines up with the final layout and not with the last animated
                                ' step.
                                pnlDetails.Top = pnlReports.Top + pnlReports.Height
                                CheckBool = True
                                ControlPositionNew = ControlPosition
                            End If
                            SetHeight = SetHeight - 80
                        Case Else : Exit Sub
                    End Select
                ' Any other btnClick1 value ends the tick without moving anything, and the timer
                ' keeps firing.
                Case Else : Exit Sub
            End Select
        End If
    End Sub

End Class
