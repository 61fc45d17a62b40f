' Writes fluid material cards for constant-property and turbulent k-epsilon materials, taking each
' material from FEMAP user data. Each sub reads a record count from a header block, then reads the
' numbered blocks from 1 up to that count. It writes a card to w only for material IDs found in
' mat_id_list; IDs that are not in the list get an error message in FEMAP instead. When the count
' is above zero, each sub ends with a message giving how many cards it wrote.
Imports femap
Module ZalmeriaMaterials

    Dim App As femap.model = GetObject(, "femap.model")

    ''' <summary>
    ''' mat_id_list must provide IndexOf and w must provide writeline; both are called late bound,
    ''' since neither parameter has a declared type.
    ''' </summary>
    Sub Zalmeria_Mat_Laminar_Constant(mat_id_list, w)
        Dim usr As femap.UserData
        usr = App.feUserData
        Dim numparams As Integer
        Dim matid As Integer, mat_temp As Double
        Dim rho As Double, mu As Double, kappa_con As Double, cp As Double, sigma As Double, beta As Double, qb As Double, sa As String
        Dim grav_x As Double, grav_y As Double, grav_z As Double, xkcon As Double, cv As Double
        Dim i As Integer, j As Integer, written As Integer
        j = 0

        ' The header block stores the number of material records first; Truncate(0) cuts the
        ' buffer back to position zero before the numbered blocks are loaded.
        usr.GetTitle("material_constant") : usr.ReadLong(numparams) : usr.ReadLong(j) : usr.Truncate(0)
        sa = ""

        For i = 1 To numparams
            ' The records are named material_constant_1 up to material_constant_N, where N is the
            ' header count; with N = 0 the loop body never runs and no summary message appears.
            usr.GetTitle("material_constant_" & i)
            usr.ReadLong(matid)
            ' The read order is the stored order (ID, description, rho, mu, cp, kappa, xkcon,
            ' reference temperature, sigma, beta, cv, qb, gravity), not the order of the fields on
            ' the card below.
            usr.ReadString(sa)
            usr.ReadDouble(rho)
            usr.ReadDouble(mu)
            usr.ReadDouble(cp)
            usr.ReadDouble(kappa_con)
            usr.ReadDouble(xkcon)
            usr.ReadDouble(mat_temp)
            usr.ReadDouble(sigma)
            usr.ReadDouble(beta)
            usr.ReadDouble(cv)
            usr.ReadDouble(qb)
            usr.ReadDouble(grav_x)
            usr.ReadDouble(grav_y)
            usr.ReadDouble(grav_z)
            ' Only materials whose ID appears in mat_id_list are written; the others are reported
            ' and skipped, but their block has already been read, so the loop moves on cleanly.
            If mat_id_list.IndexOf(matid) < 0 Then
                App.feAppMessage(zMessageColor.FCM_ERROR, "A dummy material is not created in FEMAP for fluid material with constant properties, material number=" & matid)
            Else
                ' Each card is made of lines ending in a comma to continue it, then the quoted
                ' description, then an asterisk line; for ID 3 with mu 0.001, the first line
                ' starts MATERIAL CONSTF NAME=3 XMU=0.001.
                w.writeline("MATERIAL CONSTF NAME=" & matid & " XMU=" & mu & " CP=" & cp & " XKCON=" & xkcon & " BETA=" & beta & " QB=" & qb & " RHO=" & rho & " TREF=" & mat_temp & ",")
                w.writeline("         GRAV-X=" & grav_x & " GRAV-Y=" & grav_y & " GRAV-Z=" & grav_z & " SIGMA=" & sigma & " KAPPA=" & kappa_con & " CV=" & cv & ",")
                w.writeline("         MDESCRIP='" & sa & "'")
                w.writeline("*")
                written = written + 1
            End If
            ' Cuts the buffer back before the next numbered block is loaded.
            usr.Truncate(0)
        Next i
        ' The count shown is written, the number of records actually written. It is not the
        ' number of stored records.
        If numparams > 0 Then App.feAppMessage(zMessageColor.FCM_NORMAL, written & " Material(s) Translated.")
    End Sub

    Sub Zalmeria_Mat_Turbulent_KE(mat_id_list, w)
        Dim usr As femap.UserData
        usr = App.feUserData
        Dim numparams As Integer
        Dim beta As Double
        Dim cm As Double, c1 As Double, c2 As Double, c3 As Double
        Dim grav_x As Double, grav_y As Double, grav_z As Double, sigma As Double
        Dim kappa As Double, cv As Double, dw As Double, ftp2ly As String
        Dim cl2ly As Double, au2ly As Double, ae2ly As Double, matid As Integer, tref As Double, rho As Double
        Dim xkcon As Double, cp As Double, sigmak As Double, sigmae As Double, sigmat As Double
        Dim vonk As Double, xmu As Double, mat_type As String, qb As Double
        Dim mir2ly As Double, mar2ly As Double, lay2ly As Double, mdescrip As String
        Dim i As Integer, matnum As Integer, written As Integer
        matnum = usr.GetTitle("material_turbulent_KE")
        ' numparams, the first value stored in the header, sets how many material_turbulent_KE_i
        ' blocks the loop reads.
        usr.ReadLong(numparams) : usr.ReadLong(matnum) : usr.Truncate(0)

        mdescrip = "" : mat_type = "" : ftp2ly = ""

        For i = 1 To numparams
            matnum = usr.GetTitle("material_turbulent_KE_" & i)
            usr.ReadLong(matid)
            usr.ReadString(mdescrip)
            usr.ReadDouble(rho)
            usr.ReadDouble(xmu)
            usr.ReadDouble(cp)
            usr.ReadDouble(kappa)
            usr.ReadDouble(xkcon)
            usr.ReadDouble(tref)
            usr.ReadDouble(sigma)
            usr.ReadDouble(beta)
            usr.ReadDouble(cv)
            usr.ReadDouble(qb)
            ' The string reads for mat_type and, further on, ftp2ly sit among the double reads at
            ' their stored positions, and every value read after them depends on that position.
            usr.ReadString(mat_type)
            usr.ReadDouble(grav_x)
            usr.ReadDouble(grav_y)
            usr.ReadDouble(grav_z)
            usr.ReadDouble(c1)
            usr.ReadDouble(c2)
            usr.ReadDouble(c3)
            usr.ReadDouble(cm)
            usr.ReadDouble(sigmak)
            usr.ReadDouble(sigmat)
            usr.ReadDouble(sigmae)
            usr.ReadDouble(vonk)
            usr.ReadDouble(dw)
            usr.ReadString(ftp2ly)
            usr.ReadDouble(cl2ly)
            usr.ReadDouble(au2ly)
            usr.ReadDouble(ae2ly)
            usr.ReadDouble(mir2ly)
            usr.ReadDouble(mar2ly)
            usr.ReadDouble(lay2ly)
            ' The same rule applies as for constant materials: an ID missing from mat_id_list gets
            ' an error message and no card.
            If mat_id_list.IndexOf(matid) < 0 Then
                App.feAppMessage(zMessageColor.FCM_ERROR, "A dummy material is not created in FEMAP for Tubulent K-Epsilon material, material number=" & matid)
            Else
                ' Seven comma-ended lines plus the MDESCRIP line form the card, and the asterisk
                ' line closes it.
                w.writeline("MATERIAL TURBULENT-KE NAME=" & matid & " XMU=" & xmu & " C1=" & c1 & " C2=" & c2 & " C3=" & c3 & " CMU=" & cm & ",")
                w.writeline("         SIGMAK=" & sigmak & " SIGMAE=" & sigmae & " SIGMAT=" & sigmat & " DW=" & dw & " VONK=" & vonk & ",")
                w.writeline("         CP=" & cp & " XKCON=" & xkcon & " BETA=" & beta & " QB=" & qb & " RHO=" & rho & " TREF=" & tref & ",")
                w.writeline("         GRAV-X=" & grav_x & " GRAV-Y=" & grav_y & " GRAV-Z=" & grav_z & " SIGMA=" & sigma & ",")
                w.writeline("         TYPE=" & mat_type & " KAPPA=" & kappa & " CV=" & cv & " FTP2LY=" & ftp2ly & ",")
                w.writeline("         CL2LY=" & cl2ly & " AU2LY=" & au2ly & " AE2LY=" & ae2ly & ",")
                w.writeline("         MIR2LY=" & mir2ly & " MAR2LY=" & mar2ly & " LAY2LY=" & lay2ly & ",")
                w.writeline("         MDESCRIP='" & mdescrip & "'")
                w.writeline("*")
                written = written + 1
            End If
            usr.Truncate(0)
        Next i
        ' As for constant materials, the message appears only when numparams is above zero, and it
        ' reports written rather than numparams.
        If numparams > 0 Then App.feAppMessage(zMessageColor.FCM_NORMAL, written & " Material(s) Translated.")
    End Sub

End Module
