' Enforces input rules for the access point form's dotted address fields. Each octet box accepts
' only digits, backspace and a period. Once a box holds three characters, a value from 0 to 255
' moves focus to a fixed next control, and any other value shows a message, clears the box and
' keeps focus there. The per-box handlers link the static DNS entries, local address, DHCP DNS
' servers and DHCP start address into focus chains. The static panel's address, mask and gateway
' boxes share two handlers that follow the panel's tab order instead. Two Leave handlers
' range-check the DHCP user count and lease time, and a radio button makes the DHCP fields
' read-only.
Partial Public Class frmaccesspoint
    Inherits Form


    ''' <summary>
    ''' The shared txtsetupoctet_KeyPress filters the keys for this box, but the text check here is
    ''' its own and names the next box directly. The shared TextChanged handler would follow tab
    ''' order instead. Below three characters nothing happens, so "25" stays put until a third key
    ''' is typed or the user moves on by hand.
    ''' </summary>
    Private Sub txtsetupstatic1dns1_TextChanged(sender As Object, e As EventArgs) Handles txtsetupstatic1dns1.TextChanged
        ' The jump fires on the third character: typing 1, 9, 2 gives "192", which moves focus to
        ' txtsetupstatic2dns1. Clearing the box on error raises TextChanged again with length 0,
        ' which fails this test, so the reset does not recurse.
        If Len(Me.txtsetupstatic1dns1.Text) >= 3 Then
            ' Val reads only the leading number as a Double, and the key filter lets a period
            ' through. So "1.5" counts as 1.5 and passes, while "256" gives 256 and is rejected.
            ' Both bounds are inclusive.
            If Val(Me.txtsetupstatic1dns1.Text) >= 0 And Val(Me.txtsetupstatic1dns1.Text) <= 255 Then
                Me.txtsetupstatic2dns1.Focus()
            Else
                ' MsgBox is modal, so the box is cleared and refocused only after the message is
                ' dismissed, leaving the cursor in the same octet for another try.
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtsetupstatic1dns1.Text = ""
                Me.txtsetupstatic1dns1.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The allowed set is the ten digits, backspace (vbBack) and the period. Marking any other
    ''' character Handled keeps it out of the box. Keys such as Delete and the arrows raise no
    ''' KeyPress, so they keep working.
    ''' </summary>
    Private Sub txtsetupstatic2dns1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsetupstatic2dns1.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Second octet of the first static DNS entry. A valid three-character value passes focus on to
    ''' the third octet.
    ''' </summary>
    Private Sub txtsetupstatic2dns1_TextChanged(sender As Object, e As EventArgs) Handles txtsetupstatic2dns1.TextChanged
        If Len(Me.txtsetupstatic2dns1.Text) >= 3 Then
            If Val(Me.txtsetupstatic2dns1.Text) >= 0 And Val(Me.txtsetupstatic2dns1.Text) <= 255 Then
                Me.txtsetupstatic3dns1.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtsetupstatic2dns1.Text = ""
                Me.txtsetupstatic2dns1.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtsetupstatic3dns1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsetupstatic3dns1.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Third octet of the first static DNS entry. A valid value moves focus to its fourth octet.
    ''' </summary>
    Private Sub txtsetupstatic3dns1_TextChanged(sender As Object, e As EventArgs) Handles txtsetupstatic3dns1.TextChanged
        If Len(Me.txtsetupstatic3dns1.Text) >= 3 Then
            If Val(Me.txtsetupstatic3dns1.Text) >= 0 And Val(Me.txtsetupstatic3dns1.Text) <= 255 Then
                Me.txtsetupstatic4dns1.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtsetupstatic3dns1.Text = ""
                Me.txtsetupstatic3dns1.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtsetupstatic4dns1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsetupstatic4dns1.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Last octet of the first static DNS entry. A valid value crosses to txtstatic1dns2, the first
    ''' octet of the second entry, whose control names drop the "setup" part.
    ''' </summary>
    Private Sub txtsetupstatic4dns1_TextChanged(sender As Object, e As EventArgs) Handles txtsetupstatic4dns1.TextChanged
        If Len(Me.txtsetupstatic4dns1.Text) >= 3 Then
            If Val(Me.txtsetupstatic4dns1.Text) >= 0 And Val(Me.txtsetupstatic4dns1.Text) <= 255 Then
                ' Focus leaves the first entry here, so the four boxes behave as one address
                ' field.
                Me.txtstatic1dns2.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtsetupstatic4dns1.Text = ""
                Me.txtsetupstatic4dns1.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic1dns2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic1dns2.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' First octet of the second static DNS entry, chained the same way through txtstatic2dns2 and
    ''' txtstatic3dns2 to txtstatic4dns2.
    ''' </summary>
    Private Sub txtstatic1dns2_TextChanged(sender As Object, e As EventArgs) Handles txtstatic1dns2.TextChanged
        If Len(Me.txtstatic1dns2.Text) >= 3 Then
            If Val(Me.txtstatic1dns2.Text) >= 0 And Val(Me.txtstatic1dns2.Text) <= 255 Then
                Me.txtstatic2dns2.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic1dns2.Text = ""
                Me.txtstatic1dns2.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic2dns2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic2dns2.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtstatic2dns2_TextChanged(sender As Object, e As EventArgs) Handles txtstatic2dns2.TextChanged
        If Len(Me.txtstatic2dns2.Text) >= 3 Then
            If Val(Me.txtstatic2dns2.Text) >= 0 And Val(Me.txtstatic2dns2.Text) <= 255 Then
                Me.txtstatic3dns2.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic2dns2.Text = ""
                Me.txtstatic2dns2.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic3dns2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic3dns2.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtstatic3dns2_TextChanged(sender As Object, e As EventArgs) Handles txtstatic3dns2.TextChanged
        If Len(Me.txtstatic3dns2.Text) >= 3 Then
            If Val(Me.txtstatic3dns2.Text) >= 0 And Val(Me.txtstatic3dns2.Text) <= 255 Then
                Me.txtstatic4dns2.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic3dns2.Text = ""
                Me.txtstatic3dns2.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic4dns2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic4dns2.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The last octet of the second static DNS entry ends the chain at txtroutername rather than at
    ''' the third entry's first octet.
    ''' </summary>
    Private Sub txtstatic4dns2_TextChanged(sender As Object, e As EventArgs) Handles txtstatic4dns2.TextChanged
        If Len(Me.txtstatic4dns2.Text) >= 3 Then
            If Val(Me.txtstatic4dns2.Text) >= 0 And Val(Me.txtstatic4dns2.Text) <= 255 Then
                Me.txtroutername.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic4dns2.Text = ""
                Me.txtstatic4dns2.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' No handler here moves focus into txtstatic1dns3, so this third static DNS entry is reached
    ''' only by clicking or tabbing into it. From there its own chain runs to txtstatic4dns3.
    ''' </summary>
    Private Sub txtstatic1dns3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic1dns3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same three-character rule. A valid octet moves focus to txtstatic2dns3.
    ''' </summary>
    Private Sub txtstatic1dns3_TextChanged(sender As Object, e As EventArgs) Handles txtstatic1dns3.TextChanged
        If Len(Me.txtstatic1dns3.Text) >= 3 Then
            If Val(Me.txtstatic1dns3.Text) >= 0 And Val(Me.txtstatic1dns3.Text) <= 255 Then

                Me.txtstatic2dns3.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic1dns3.Text = ""
                Me.txtstatic1dns3.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic2dns3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic2dns3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtstatic2dns3_TextChanged(sender As Object, e As EventArgs) Handles txtstatic2dns3.TextChanged
        If Len(Me.txtstatic2dns3.Text) >= 3 Then
            If Val(Me.txtstatic2dns3.Text) >= 0 And Val(Me.txtstatic2dns3.Text) <= 255 Then
                Me.txtstatic3dns3.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic2dns3.Text = ""
                Me.txtstatic2dns3.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic3dns3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic3dns3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtstatic3dns3_TextChanged(sender As Object, e As EventArgs) Handles txtstatic3dns3.TextChanged
        If Len(Me.txtstatic3dns3.Text) >= 3 Then
            If Val(Me.txtstatic3dns3.Text) >= 0 And Val(Me.txtstatic3dns3.Text) <= 255 Then
                Me.txtstatic4dns3.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic3dns3.Text = ""
                Me.txtstatic3dns3.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtstatic4dns3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtstatic4dns3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtstatic4dns3_TextChanged(sender As Object, e As EventArgs) Handles txtstatic4dns3.TextChanged
        If Len(Me.txtstatic4dns3.Text) >= 3 Then
            If Val(Me.txtstatic4dns3.Text) >= 0 And Val(Me.txtstatic4dns3.Text) <= 255 Then
                ' The third static DNS entry ends at the router name, as the second one does.
                Me.txtroutername.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtstatic4dns3.Text = ""
                Me.txtstatic4dns3.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Local address octets. This filter and the TextChanged handler below form the first link of a
    ''' chain through txtlocalip2 and txtlocalip3 to txtlocalip4.
    ''' </summary>
    Private Sub txtlocalip1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtlocalip1.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtlocalip1_TextChanged(sender As Object, e As EventArgs) Handles txtlocalip1.TextChanged
        If Len(Me.txtlocalip1.Text) >= 3 Then
            If Val(Me.txtlocalip1.Text) >= 0 And Val(Me.txtlocalip1.Text) <= 255 Then
                Me.txtlocalip2.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtlocalip1.Text = ""
                Me.txtlocalip1.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtlocalip2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtlocalip2.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtlocalip2_TextChanged(sender As Object, e As EventArgs) Handles txtlocalip2.TextChanged
        If Len(Me.txtlocalip2.Text) >= 3 Then
            If Val(Me.txtlocalip2.Text) >= 0 And Val(Me.txtlocalip2.Text) <= 255 Then
                Me.txtlocalip3.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtlocalip2.Text = ""
                Me.txtlocalip2.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtlocalip3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtlocalip3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtlocalip3_TextChanged(sender As Object, e As EventArgs) Handles txtlocalip3.TextChanged
        If Len(Me.txtlocalip3.Text) >= 3 Then
            If Val(Me.txtlocalip3.Text) >= 0 And Val(Me.txtlocalip3.Text) <= 255 Then
                Me.txtlocalip4.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtlocalip3.Text = ""
                Me.txtlocalip3.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtlocalip4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtlocalip4.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Last local address octet. A valid value hands focus to cmblocalsubmask, ending this four-box
    ''' chain.
    ''' </summary>
    Private Sub txtlocalip4_TextChanged(sender As Object, e As EventArgs) Handles txtlocalip4.TextChanged
        If Len(Me.txtlocalip4.Text) >= 3 Then
            If Val(Me.txtlocalip4.Text) >= 0 And Val(Me.txtlocalip4.Text) <= 255 Then
                Me.cmblocalsubmask.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.txtlocalip4.Text = ""
                Me.txtlocalip4.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The handler names keep the txtdns1i1 form, but the Handles clause wires them to
    ''' Dns1Ip1TextBox. The Handles clause decides which control's events arrive here.
    ''' </summary>
    Private Sub txtdns1i1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns1Ip1TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' First octet of the first DHCP DNS server. A valid value moves focus to Dns1Ip2TextBox.
    ''' </summary>
    Private Sub txtdns1i1_TextChanged(sender As Object, e As EventArgs) Handles Dns1Ip1TextBox.TextChanged
        If Len(Me.Dns1Ip1TextBox.Text) >= 3 Then
            If Val(Me.Dns1Ip1TextBox.Text) >= 0 And Val(Me.Dns1Ip1TextBox.Text) <= 255 Then
                Me.Dns1Ip2TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns1Ip1TextBox.Text = ""
                Me.Dns1Ip1TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns1i2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns1Ip2TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns1i2_TextChanged(sender As Object, e As EventArgs) Handles Dns1Ip2TextBox.TextChanged
        If Len(Me.Dns1Ip2TextBox.Text) >= 3 Then
            If Val(Me.Dns1Ip2TextBox.Text) >= 0 And Val(Me.Dns1Ip2TextBox.Text) <= 255 Then
                Me.Dns1Ip3TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns1Ip2TextBox.Text = ""
                Me.Dns1Ip2TextBox.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Wired to both Dns1Ip3TextBox and txtdns1i3, so both boxes get the same key filter.
    ''' </summary>
    Private Sub txtdns1i3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns1Ip3TextBox.KeyPress, txtdns1i3.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Raised by either Dns1Ip3TextBox or txtdns1i3, but the body reads only Dns1Ip3TextBox. For
    ''' example, typing "300" into txtdns1i3 while Dns1Ip3TextBox holds "10" checks "10", which has
    ''' length 2, so nothing happens and txtdns1i3 keeps its text.
    ''' </summary>
    Private Sub txtdns1i3_TextChanged(sender As Object, e As EventArgs) Handles Dns1Ip3TextBox.TextChanged, txtdns1i3.TextChanged
        If Len(Me.Dns1Ip3TextBox.Text) >= 3 Then
            If Val(Me.Dns1Ip3TextBox.Text) >= 0 And Val(Me.Dns1Ip3TextBox.Text) <= 255 Then
                Me.Dns1Ip4TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns1Ip3TextBox.Text = ""
                Me.Dns1Ip3TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns1i4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns1Ip4TextBox.KeyPress, txtdns1i4.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' As with the third octet, both Dns1Ip4TextBox and txtdns1i4 raise this handler, and only
    ''' Dns1Ip4TextBox is read, cleared or refocused.
    ''' </summary>
    Private Sub txtdns1i4_TextChanged(sender As Object, e As EventArgs) Handles Dns1Ip4TextBox.TextChanged, txtdns1i4.TextChanged
        If Len(Me.Dns1Ip4TextBox.Text) >= 3 Then
            If Val(Me.Dns1Ip4TextBox.Text) >= 0 And Val(Me.Dns1Ip4TextBox.Text) <= 255 Then
                ' The last octet of the first DHCP DNS server continues into the second server's
                ' first octet.
                Me.Dns2Ip1TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns1Ip4TextBox.Text = ""
                Me.Dns1Ip4TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns2i1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns2Ip1TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The second DHCP DNS server's octets pass focus along Dns2Ip1TextBox to Dns2Ip4TextBox.
    ''' </summary>
    Private Sub txtdns2i1_TextChanged(sender As Object, e As EventArgs) Handles Dns2Ip1TextBox.TextChanged
        If Len(Me.Dns2Ip1TextBox.Text) >= 3 Then
            If Val(Me.Dns2Ip1TextBox.Text) >= 0 And Val(Me.Dns2Ip1TextBox.Text) <= 255 Then
                Me.Dns2Ip2TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns2Ip1TextBox.Text = ""
                Me.Dns2Ip1TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns2i2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns2Ip2TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns2i2_TextChanged(sender As Object, e As EventArgs) Handles Dns2Ip2TextBox.TextChanged
        If Len(Me.Dns2Ip2TextBox.Text) >= 3 Then
            If Val(Me.Dns2Ip2TextBox.Text) >= 0 And Val(Me.Dns2Ip2TextBox.Text) <= 255 Then
                Me.Dns2Ip3TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns2Ip2TextBox.Text = ""
                Me.Dns2Ip2TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns2i3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns2Ip3TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns2i3_TextChanged(sender As Object, e As EventArgs) Handles Dns2Ip3TextBox.TextChanged
        If Len(Me.Dns2Ip3TextBox.Text) >= 3 Then
            If Val(Me.Dns2Ip3TextBox.Text) >= 0 And Val(Me.Dns2Ip3TextBox.Text) <= 255 Then
                Me.Dns2Ip4TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns2Ip3TextBox.Text = ""
                Me.Dns2Ip3TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns2i4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns2Ip4TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns2i4_TextChanged(sender As Object, e As EventArgs) Handles Dns2Ip4TextBox.TextChanged
        If Len(Me.Dns2Ip4TextBox.Text) >= 3 Then
            If Val(Me.Dns2Ip4TextBox.Text) >= 0 And Val(Me.Dns2Ip4TextBox.Text) <= 255 Then
                ' A valid last octet of the second DHCP DNS server sends focus to the
                ' butwirelesssave button, not to the third server's boxes.
                Me.butwirelesssave.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns2Ip4TextBox.Text = ""
                Me.Dns2Ip4TextBox.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The third DHCP DNS server has its own chain, Dns3Ip1TextBox through Dns3Ip4TextBox. No other
    ''' handler here moves focus into it.
    ''' </summary>
    Private Sub txtdns3i1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns3Ip1TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns3i1_TextChanged(sender As Object, e As EventArgs) Handles Dns3Ip1TextBox.TextChanged
        If Len(Me.Dns3Ip1TextBox.Text) >= 3 Then
            If Val(Me.Dns3Ip1TextBox.Text) >= 0 And Val(Me.Dns3Ip1TextBox.Text) <= 255 Then
                Me.Dns3Ip2TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns3Ip1TextBox.Text = ""
                Me.Dns3Ip1TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns3i2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns3Ip2TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns3i2_TextChanged(sender As Object, e As EventArgs) Handles Dns3Ip2TextBox.TextChanged
        If Len(Me.Dns3Ip2TextBox.Text) >= 3 Then
            If Val(Me.Dns3Ip2TextBox.Text) >= 0 And Val(Me.Dns3Ip2TextBox.Text) <= 255 Then
                Me.Dns3Ip3TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns3Ip2TextBox.Text = ""
                Me.Dns3Ip2TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns3i3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns3Ip3TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns3i3_TextChanged(sender As Object, e As EventArgs) Handles Dns3Ip3TextBox.TextChanged
        If Len(Me.Dns3Ip3TextBox.Text) >= 3 Then
            If Val(Me.Dns3Ip3TextBox.Text) >= 0 And Val(Me.Dns3Ip3TextBox.Text) <= 255 Then
                Me.Dns3Ip4TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns3Ip3TextBox.Text = ""
                Me.Dns3Ip3TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdns3i4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Dns3Ip4TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtdns3i4_TextChanged(sender As Object, e As EventArgs) Handles Dns3Ip4TextBox.TextChanged
        If Len(Me.Dns3Ip4TextBox.Text) >= 3 Then
            If Val(Me.Dns3Ip4TextBox.Text) >= 0 And Val(Me.Dns3Ip4TextBox.Text) <= 255 Then
                ' A valid last octet of the third server sends focus back to Dns1Ip1TextBox, the
                ' first DHCP DNS octet.
                Me.Dns1Ip1TextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.Dns3Ip4TextBox.Text = ""
                Me.Dns3Ip4TextBox.Focus()
            End If
        Else

        End If
    End Sub

    Private Sub txtdhcpstartip1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DhcpStartIp1TextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only one DHCP start address box is handled in this file. A valid three-character value moves
    ''' straight on to MaxDhcpUsersTextBox.
    ''' </summary>
    Private Sub txtdhcpstartip1_TextChanged(sender As Object, e As EventArgs) Handles DhcpStartIp1TextBox.TextChanged
        If Len(Me.DhcpStartIp1TextBox.Text) >= 3 Then
            If Val(Me.DhcpStartIp1TextBox.Text) >= 0 And Val(Me.DhcpStartIp1TextBox.Text) <= 255 Then
                Me.MaxDhcpUsersTextBox.Focus()
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                Me.DhcpStartIp1TextBox.Text = ""
                Me.DhcpStartIp1TextBox.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The user count box uses the same character set, so a period can be typed here too.
    ''' </summary>
    Private Sub txtmaxdhcpusers_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaxDhcpUsersTextBox.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The count is checked on Leave rather than per keystroke, so partial entries such as "2" are
    ''' not rejected while typing. An empty box is skipped and left empty.
    ''' </summary>
    Private Sub txtmaxdhcpusers_Leave(sender As Object, e As EventArgs) Handles MaxDhcpUsersTextBox.Leave
        If Me.MaxDhcpUsersTextBox.Text <> "" Then
            ' Inclusive 1 to 254. "0" and "300" are rejected, "254" passes, and "12.5" passes
            ' because Val reads it as 12.5.
            If Val(Me.MaxDhcpUsersTextBox.Text) >= 1 And Val(Me.MaxDhcpUsersTextBox.Text) <= 254 Then

            Else
                MsgBox("Number of DHCP users value is out of range,value must be between 1-254")
                Me.MaxDhcpUsersTextBox.Text = ""
                ' Calling Focus inside Leave puts the cursor back in the cleared box, so the user
                ' cannot move on with an out-of-range count still shown.
                Me.MaxDhcpUsersTextBox.Focus()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Lease time uses the same digit, backspace and period filter as the address octets.
    ''' </summary>
    Private Sub txtclientlease_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtclientlease.KeyPress
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the user count check, there is no separate empty-text branch. The whole text goes
    ''' straight through Val and is tested against 0 to 1000 inclusive, so "1000" passes and "1001"
    ''' is cleared.
    ''' </summary>
    Private Sub txtclientlease_Leave(sender As Object, e As EventArgs) Handles txtclientlease.Leave
        If Val(Me.txtclientlease.Text) >= 0 And Val(Me.txtclientlease.Text) <= 1000 Then

        Else
            MsgBox("DHCP lease time value is out of range [0-1000]")
            Me.txtclientlease.Text = ""
            Me.txtclientlease.Focus()
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button becomes checked and when it is cleared. Only the
    ''' checked case does anything here.
    ''' </summary>
    Private Sub rdodhcpdisable_CheckedChanged(sender As Object, e As EventArgs) Handles rdodhcpdisable.CheckedChanged
        If Me.rdodhcpdisable.Checked = True Then
            ' Fifteen boxes become read-only: the start address, lease, user count and the twelve
            ' DHCP DNS octets. txtdns1i3 and txtdns1i4 are not among them.
            Me.DhcpStartIp1TextBox.ReadOnly = True
            Me.txtclientlease.ReadOnly = True
            Me.MaxDhcpUsersTextBox.ReadOnly = True
            Me.Dns1Ip1TextBox.ReadOnly = True
            Me.Dns1Ip2TextBox.ReadOnly = True
            Me.Dns1Ip3TextBox.ReadOnly = True
            Me.Dns1Ip4TextBox.ReadOnly = True
            Me.Dns2Ip1TextBox.ReadOnly = True
            Me.Dns2Ip2TextBox.ReadOnly = True
            Me.Dns2Ip3TextBox.ReadOnly = True
            Me.Dns2Ip4TextBox.ReadOnly = True
            Me.Dns3Ip1TextBox.ReadOnly = True
            Me.Dns3Ip2TextBox.ReadOnly = True
            Me.Dns3Ip3TextBox.ReadOnly = True
            Me.Dns3Ip4TextBox.ReadOnly = True
        Else

        End If
    End Sub


    ''' <summary>
    ''' The static panel's address, mask and gateway octets and the first static DNS octet use
    ''' the sibling key filter.
    ''' </summary>
    Private Sub txtsetupoctet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsetuplocalip1.KeyPress, txtsetuplocalip2.KeyPress, txtsetuplocalip3.KeyPress,
            txtsetuplocalip4.KeyPress, txtsetupsubmask1.KeyPress, txtsetupsubmask2.KeyPress,
            txtsetupsubmask3.KeyPress, txtsetupsubmask4.KeyPress, txtsetupgateway1.KeyPress,
            txtsetupgateway2.KeyPress, txtsetupgateway3.KeyPress, txtsetupgateway4.KeyPress,
            txtsetupstatic1dns1.KeyPress
        ' One filter serves thirteen controls: all twelve static address, mask and gateway octets
        ' plus txtsetupstatic1dns1. The allowed characters match the per-box filters above.
        Dim txtSet As String = "0123456789" & vbBack & "."
        If Not (txtSet.Contains(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The sibling octet rule for the static address, mask and gateway. A valid octet moves the
    ''' cursor to the next box in tab order, the gateway's last one to txtsetupstatic1dns1.
    ''' </summary>
    Private Sub txtsetupoctet_TextChanged(sender As Object, e As EventArgs) Handles txtsetuplocalip1.TextChanged, txtsetuplocalip2.TextChanged, txtsetuplocalip3.TextChanged,
            txtsetuplocalip4.TextChanged, txtsetupsubmask1.TextChanged,
            txtsetupsubmask2.TextChanged, txtsetupsubmask3.TextChanged,
            txtsetupsubmask4.TextChanged, txtsetupgateway1.TextChanged,
            txtsetupgateway2.TextChanged, txtsetupgateway3.TextChanged,
            txtsetupgateway4.TextChanged
        ' Casting sender lets one body serve all twelve boxes, and every later line works on
        ' whichever box raised the event. The plain assignment from Object is an implicit
        ' narrowing conversion and throws InvalidCastException if a non-TextBox is ever wired
        ' here.
        Dim octet As TextBox = sender
        ' This handler has no else branch for short text. As in the per-box handlers, one or two
        ' characters leave focus where it is.
        If Len(octet.Text) >= 3 Then
            If Val(octet.Text) >= 0 And Val(octet.Text) <= 255 Then
                ' The arguments mean forward, tab stops only, direct children of panelstaticip
                ' only, and no wrap. So a valid "255" in txtsetupsubmask1 moves to the next tab
                ' stop in the panel's TabIndex order, and the last tab stop in the panel keeps
                ' focus.
                Me.panelstaticip.SelectNextControl(octet, True, True, False, False)
            Else
                MsgBox("Invalid ip address,please enter the value between 0-255")
                ' Clearing raises TextChanged on the same box with empty text, which fails the
                ' length test and ends there.
                octet.Text = ""
                octet.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the four local address boxes get this Right arrow shortcut. The mask and gateway boxes
    ''' do not.
    ''' </summary>
    Private Sub txtsetuplocalip_KeyDown(sender As Object, e As KeyEventArgs) Handles txtsetuplocalip1.KeyDown, txtsetuplocalip2.KeyDown, txtsetuplocalip3.KeyDown,
            txtsetuplocalip4.KeyDown
        ' The Right arrow moves on regardless of caret position or digit count, so "19" can be
        ' left this way without reaching the three-character rule. e.Handled is not set.
        If e.KeyCode = Keys.Right Then
            Me.panelstaticip.SelectNextControl(sender, True, True, False, False)
        End If
    End Sub


End Class
