' Keeps a fixed-size circular history of sent print jobs. Init reads the saved history into the
' shared pool myO, and Add writes back the whole pool after each new entry. Lookups start at
' iPrimer, walk iQuants slots and wrap at HIST_NUM. They match a job on job number, host and port
' together. Primer must run before a series of Seguent calls, because both use the iTmp cursor.
Imports UserIface.cte
Imports UserIface.base

Module JobList

    Structure myNode
        Dim iJob As Integer
        Dim sFileName As String
        Dim sPath As String          ' amb el path original per poder ordenar la reimpresió
        Dim dt As String
        Dim Host As String
        Dim Port As Integer
        Dim estat As Integer        ' Camp estat = 0 -> no existeix ERROR ; <> 0 existeix fent-se servir
    End Structure

    Structure myPool
        Dim vJobs() As myNode
        Dim iPrimer As Integer
        Dim iUltim As Integer
        ''' <summary>
        ''' iQuants counts occupied slots and never goes above HIST_NUM; once it reaches that limit,
        ''' each Add overwrites the oldest entry.
        ''' </summary>
        Dim iQuants As Integer   ' iPrimer és l'ultim job de la llista, prev al que s'ha de treure
        Dim iTmp As Integer
    End Structure

    Dim myO As myPool

    Function Init() As Integer
        Dim iRtn As Integer

        ReDim myO.vJobs(HIST_NUM)
        iRtn = LlegirHistorial(myO)
        ' The read result is still returned to the caller, but after a failed read the pool starts
        ' empty instead of holding partial counters.
        If iRtn <> 0 Then
            myO.iPrimer = 0 : myO.iUltim = 0 : myO.iQuants = 0
        End If
        Init = iRtn
    End Function

    ''' <summary>
    ''' Example with HIST_NUM = 3: after three adds, iUltim wraps to 0 and iQuants is 3. A fourth
    ''' add overwrites slot 0 and moves iPrimer to 1, so slot 1 becomes the oldest. The function
    ''' returns the result of saving the history.
    ''' </summary>
    Function Add(ByVal iJob As Integer, ByVal sNom As String, ByVal sPath As String, ByVal iEstat As Integer) As Integer
        With myO
            .vJobs(.iUltim).iJob = iJob
            .vJobs(.iUltim).sFileName = sNom
            .vJobs(.iUltim).sPath = sPath
            .vJobs(.iUltim).dt = Date.Now
            ' Host and port come from the current connection, so later lookups find the job only
            ' on the server it was sent to.
            .vJobs(.iUltim).Host = getServers.getConnexio.getHost
            .vJobs(.iUltim).Port = getServers.getConnexio.getPort
            .vJobs(.iUltim).estat = iEstat
            .iUltim += 1
            If .iUltim = HIST_NUM Then .iUltim = 0
            If .iQuants < HIST_NUM Then
                .iQuants += 1
            Else
                .iPrimer += 1
                If .iPrimer >= HIST_NUM Then .iPrimer = 0
            End If
        End With
        Add = GuardarHistorial(myO)
    End Function

    Function Pendents() As Integer
        Pendents = myO.iQuants
    End Function

    Sub Primer()
        myO.iTmp = myO.iPrimer
    End Sub

    ''' <summary>
    ''' No bounds check against iQuants is done here; callers use Pendents to know how many entries
    ''' to read after Primer.
    ''' </summary>
    Function Seguent() As myNode
        Dim vjo As myNode

        vjo = myO.vJobs(myO.iTmp)
        myO.iTmp += 1
        If myO.iTmp >= HIST_NUM Then myO.iTmp = 0
        Seguent = vjo
    End Function

    ''' <summary>
    ''' Returns True only when a matching entry's file still exists on disk. The loop scans every
    ''' entry, so one matching entry with a file is enough.
    ''' </summary>
    Function Existeix(ByVal iJob As Integer, ByVal sHost As String, ByVal iPort As Integer) As Boolean
        Dim i, indx As Integer
        Dim exist As Boolean
        Try
            indx = myO.iPrimer
            exist = False

            For i = 0 To myO.iQuants - 1
                If iJob = myO.vJobs(indx).iJob And StrComp(sHost, myO.vJobs(indx).Host) = 0 And iPort = myO.vJobs(indx).Port Then
                    If IO.File.Exists(myO.vJobs(indx).sPath) Then
                        exist = True
                    End If
                End If
                indx += 1
                If indx >= HIST_NUM Then indx = 0
            Next i

            Existeix = exist
        Catch ex As Exception ' Return false if the file was not created due to error

            Existeix = False
        End Try
    End Function

    ''' <summary>
    ''' The loop does not stop at a match, so the last matching entry in history order sets sPath
    ''' and sName. The function returns True even when nothing matches, and then leaves both ByRef
    ''' values unchanged.
    ''' </summary>
    Function Job2Name(ByVal iJob As Integer, ByVal sHost As String, ByVal iPort As Integer, ByRef sPath As String, ByRef sName As String) As Boolean
        Dim exist As Boolean
        Dim name As String, indx, i As Integer
        Try
            name = ""
            indx = myO.iPrimer
            exist = False

            For i = 0 To myO.iQuants - 1
                If iJob = myO.vJobs(indx).iJob And StrComp(sHost, myO.vJobs(indx).Host) = 0 And iPort = myO.vJobs(indx).Port Then
                    exist = True
                    sPath = myO.vJobs(indx).sPath
                    sName = myO.vJobs(indx).sFileName
                End If
                indx += 1
                If indx >= HIST_NUM Then indx = 0
            Next i
            If exist = False Then name = ""

            Job2Name = True
        Catch ex As Exception ' Return false if the function failed
            Return False
        End Try
    End Function

    Function numEstatsNoTerminals(ByVal sHost As String, ByVal nPort As Long) As Integer
        Dim i, indx, cnt As Integer
        Dim exist As Boolean

        indx = myO.iPrimer
        exist = False
        cnt = 0
        For i = 0 To myO.iQuants - 1
            ' Unlike the other lookups, the host comparison here ignores case. Any estat above
            ' zero counts as not finished.
            If StrComp(myO.vJobs(indx).Host, sHost, vbTextCompare) = 0 And myO.vJobs(indx).Port = nPort Then
                If myO.vJobs(indx).estat > 0 Then
                    cnt = cnt + 1
                End If
            End If
            indx += 1
            If indx >= HIST_NUM Then indx = 0
        Next i

        numEstatsNoTerminals = cnt
    End Function

    Function Update(ByVal iJob As Integer, ByVal sHost As String, ByVal iPort As Integer, ByVal iEstat As Integer) As Boolean
        Dim i, indx As Integer, exist As Boolean

        exist = False
        indx = myO.iPrimer
        exist = False
        i = 0
        ' The search stops at the first match whose state actually changes. A match that already
        ' has iEstat is skipped, so the result is False when no entry changed.
        Do While Not exist And i < myO.iQuants
            If iJob = myO.vJobs(indx).iJob And StrComp(sHost, myO.vJobs(indx).Host) = 0 And iPort = myO.vJobs(indx).Port Then
                If myO.vJobs(indx).estat <> iEstat Then
                    myO.vJobs(indx).estat = iEstat
                    exist = True
                    If iEstat = ST_ERR_PRNT_WIDTH Then
                        MsgBox(mMsgs.getText(99) & " on " & myO.vJobs(indx).sFileName, MsgBoxStyle.Information)
                    Else
                        If iEstat = ST_ERR_RASTER Then
                            MsgBox(mMsgs.getText(43) & " on " & myO.vJobs(indx).sFileName, MsgBoxStyle.Information)
                        End If
                    End If
                End If
            End If
            i += 1
            indx += 1
            If indx >= HIST_NUM Then indx = 0
        Loop

        Update = exist
    End Function

    Function getMyO() As myPool
        getMyO = myO
    End Function
End Module
