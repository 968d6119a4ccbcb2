''' <summary>
''' Polls the PBX web service in an unbroken chain of asynchronous requests and copies the reported
''' calls into shared tables on Form1. startPolling raises form.pollActive and starts PollAsync.
''' When the reply arrives, pollCB passes it to callPollResult on the GUI thread; that method
''' updates the ZCCR rows and Agent entries, then calls startPolling again, and only afterwards does
''' pollCB lower the counter. Inactive calls are removed from their rows, and a row with no calls
''' left is released. Active conference calls are added to the row keyed by the conference value.
''' </summary>
Public Class myPBX
    Inherits pbx_wsdl.pbx

    ''' <summary>
    ''' Set in the constructor; every method reads its pbxSession and pollActive, so it has to be
    ''' set before polling starts.
    ''' </summary>
    Private form As Form1

    Public Sub New(ByRef form As Form1)
        Try
            Me.form = form
        Catch ex As Exception
            Form1.Meldung("Error in SOAP PBX" & Err().ToString, True, False)
        End Try
    End Sub

    Public Sub startPolling()
        Try
            ' The count is raised before the request is sent, so the poll counts as outstanding
            ' even if it completes quickly; the catch takes it back when PollAsync throws.
            form.pollActive += 1
            PollAsync(form.pbxSession)
        Catch ex As Exception
            Form1.Meldung("start poll failed: " & ex.Message & " / " & ex.InnerException?.ToString, True, False)
            form.pollActive -= 1
        End Try

    End Sub

    Private Sub pollCB(ByVal sender As Object, ByVal e As pbx_wsdl.PollCompletedEventArgs) Handles Me.PollCompleted
        Try
            ' Invoke waits until callPollResult has finished on the GUI thread, so the next poll
            ' it starts is already counted before this request's count is released below.
            form.Invoke(New threadentry2(AddressOf Me.callPollResult), form, e) ' Invoke causes GUI Actions to run in the GUI Thread (IMPORTANT!)
            form.pollActive -= 1
        Catch ex As Exception
            Form1.Meldung("Error in callPoll Result" & Err().ToString, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Matches callPollResult, so Invoke can pass form and e to it as its argument array.
    ''' </summary>
    Delegate Sub threadentry2(ByRef f As Form1, ByRef e As pbx_wsdl.PollCompletedEventArgs)
    Public Sub callPollResult(ByRef f As Form1, ByRef e As pbx_wsdl.PollCompletedEventArgs)
        Try
            ' The body runs once for each No item of a call, so a call listed with two items is
            ' processed twice, and a call with no items is not processed at all.
            For Each ci As pbx_wsdl.CallInfo In e.Result.call
                For Each ni As pbx_wsdl.No In ci.No
                    Dim tmpstr As String
                    tmpstr = "ci.msg=" & ci.msg & " ci.user=" & Str(ci.user) & " ci.call=" & Str(ci.call) & " ci.state=" & Str(ci.state)
                    tmpstr = tmpstr & " ci.reg=" & Str(ci.reg) & "ci.active="
                    If ci.active = True Then tmpstr = tmpstr & ("True") Else tmpstr = tmpstr & ("False")

                    If ci.active = False Then
                        Dim checker As Boolean
                        Dim RowCounter As Integer
                        Dim ColCounter As Integer
                        '******************************************************
                        '*   DELETE CALLS AND KILL IT GOT KILLED              *
                        '******************************************************
                        checker = False
                        ' Searches all 100 rows and 10 call columns of layer 4 for this call
                        ' number; a row is examined further only if it held the call.
                        For RowCounter = 0 To 99
                            For ColCounter = 0 To 9
                                If ci.call = Val(Form1.ZCCR(4, RowCounter, ColCounter)) Then
                                    Form1.ZCCR(4, RowCounter, ColCounter) = ""
                                    checker = True
                                End If
                            Next
                            ' Example: row 3 holds calls 12 and 15. When 12 ends, 15 is still
                            ' found and the row stays. When 15 ends later, the row has no call
                            ' left and is released.
                            If checker = True Then
                                checker = False
                                For ColCounter = 0 To 9
                                    If Form1.ZCCR(4, RowCounter, ColCounter) <> "" Then
                                        checker = True
                                        Exit For
                                    End If
                                Next
                                If checker = False Then
                                    ' Layer 2 column 0 becomes "True" once an agent has joined
                                    ' this row; those agents, matched by their column 4 against
                                    ' the row key, get column 5 "False" and column 7 "True".
                                    If Form1.ZCCR(2, RowCounter, 0) = ("True") Then
                                        For AgentCounter As Integer = 0 To Form1.RAgentCNT
                                            If Form1.ZCCR(0, RowCounter, 0) = Form1.Agent(AgentCounter, 4) Then
                                                Form1.Agent(AgentCounter, 5) = "False"
                                                Form1.Agent(AgentCounter, 7) = "True"
                                                Form1.AgntAct = True
                                            End If
                                        Next
                                    Else
                                        ' Otherwise, unless migration is set, the row key is
                                        ' queued with the current time in the first empty
                                        ' FileToKill slot; if all 100 slots are taken, the key is
                                        ' not queued.
                                        If Form1.migration = False Then
                                            For FTK As Integer = 0 To 99
                                                If Form1.FileToKill(FTK, 0) = ("") Then
                                                    Form1.FileToKill(FTK, 0) = Form1.ZCCR(0, RowCounter, 0)
                                                    Form1.FileToKill(FTK, 1) = DateTime.Now
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' Clears all five layers, so the row counts as free when the
                                    ' next new conference looks for an empty key.
                                    For ColCounter = 0 To 9
                                        Form1.ZCCR(0, RowCounter, ColCounter) = ""
                                        Form1.ZCCR(1, RowCounter, ColCounter) = ""
                                        Form1.ZCCR(2, RowCounter, ColCounter) = ""
                                        Form1.ZCCR(3, RowCounter, ColCounter) = ""
                                        Form1.ZCCR(4, RowCounter, ColCounter) = ""
                                    Next
                                End If
                            End If
                        Next
                    Else
                        If ci.info.Length > 0 Then
                            ' Only active calls whose first info entry has type conf are tracked;
                            ' all other active calls leave the tables unchanged.
                            If ci.info(0).type = "conf" Then
                                Dim goodline As Integer
                                goodline = -1
                                Dim freeCallCol As Integer
                                Dim sc As Boolean = False
                                Dim cm As Boolean = False
                                Dim i As Integer
                                Dim k As Integer
                                Dim x As Integer
                                ' goodline keeps the first row with an empty key, for use when no
                                ' row already carries this conference.
                                For i = 0 To 99
                                    If Form1.ZCCR(0, i, 0) = "" Then
                                        If goodline = -1 Then
                                            goodline = i
                                        End If
                                    End If

                                    If Form1.ZCCR(0, i, 0) = ci.info(0).vals Then
                                        sc = True
                                        freeCallCol = -1
                                        ' Finds the first free call column and stops as soon as
                                        ' the call is already stored, so a repeated poll adds no
                                        ' duplicate.
                                        For k = 0 To 9
                                            If Form1.ZCCR(4, i, k) = "" Then
                                                If freeCallCol = -1 Then freeCallCol = k
                                            End If
                                            If ci.call = Val(Form1.ZCCR(4, i, k)) Then cm = True : Exit For
                                        Next
                                        If freeCallCol = -1 Then freeCallCol = k
                                        k = freeCallCol
                                        If cm = False Then
                                            Form1.ZCCR(4, i, k) = ci.call.ToString()
                                            Form1.ZCCR(1, i, k) = ci.user.ToString()
                                            ' Same agent marking as after the loop; here it runs
                                            ' only for a call that was just added.
                                            For x = 0 To Form1.RAgentCNT
                                                If ci.user = Val(Form1.Agent(x, 3)) Then
                                                    Form1.Agent(x, 5) = "True"
                                                    Form1.ZCCR(2, i, 0) = ("True")
                                                    If Form1.Agent(x, 4) = ci.info(0).vals Then
                                                        If Form1.Agent(x, 6) = "" Then Form1.Agent(x, 6) = "True"
                                                    End If
                                                    Form1.Agent(x, 4) = ci.info(0).vals
                                                    Form1.AgntAct = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If

                                    If sc = True Then Exit For
                                Next i
                                ' A conference that already has a row gets no second row.
                                If sc = False Then
                                    ' New conference: it takes the first free row and stores the
                                    ' key, call and user in column 0.
                                    If goodline = -1 Then goodline = i
                                    i = goodline
                                    Form1.ZCCR(0, i, 0) = ci.info(0).vals
                                    Form1.ZCCR(4, i, 0) = ci.call.ToString()
                                    Form1.ZCCR(1, i, 0) = ci.user.ToString()
                                End If
                                ' Runs for both new and existing rows. The agent whose column 3
                                ' equals the user is marked active and the row is flagged. Column
                                ' 6 is set to True when the agent was already on this conference
                                ' and column 6 was empty. Column 4 then takes the conference key.
                                For x = 0 To Form1.RAgentCNT
                                    If ci.user = Val(Form1.Agent(x, 3)) Then
                                        Form1.Agent(x, 5) = "True"
                                        Form1.ZCCR(2, i, 0) = ("True")
                                        If Form1.Agent(x, 4) = ci.info(0).vals Then
                                            If Form1.Agent(x, 6) = "" Then Form1.Agent(x, 6) = "True"
                                        End If
                                        Form1.Agent(x, 4) = ci.info(0).vals
                                        Form1.AgntAct = True
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            Next
            ' Each pass ends by requesting the next poll, which keeps the chain going.
            startPolling()
        Catch ex As Exception
            ' Reading e.Result throws when the request failed; the error is reported and polling
            ' restarts anyway, so one bad reply does not end the loop.
            Form1.Meldung("<error in Call Info (link PBX not o.k.)>", False, False)
            Err.Clear()
            startPolling()
        End Try
    End Sub
End Class
