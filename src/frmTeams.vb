''' <summary>
''' Lists each team named in the fighters' sim files with its fighters, across all weight
''' classes. Fighters with no team ("none" or blank) are left out.
''' </summary>
Public Class frmTeams
    Inherits System.Windows.Forms.Form

    Friend WithEvents trvTeams As New TreeView

    Public Sub New()
        MyBase.New()
        trvTeams.Dock = DockStyle.Fill
        Me.Controls.Add(trvTeams)
        Me.ClientSize = New Size(320, 400)
        Me.Text = "Team Rosters"
    End Sub

    Private Sub frmTeams_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Keyed by the trimmed team name, so a name seen again reuses its node and each team
            ' appears once; names that differ only in case get separate nodes.
            Dim slTeams As New SortedList
            For Each strClassFile As String In gastrWtClassFiles
                For Each strFighter As String In ParseClassFileForFighterData(gAppSettings.FighterDirPath & strClassFile)
                    Dim strRaw() As String = LoadRawFighterDataFromSimFile(strFighter)
                    Dim strTeam As String = strRaw(RawData.Team).Trim
                    ' The check against "none" ignores case, so "None" or "NONE" is skipped as
                    ' well.
                    If strTeam.Length > 0 AndAlso Not strTeam.ToLower.Equals("none") Then
                        If Not slTeams.ContainsKey(strTeam) Then slTeams.Add(strTeam, New TreeNode(strTeam))
                        CType(slTeams(strTeam), TreeNode).Nodes.Add(strRaw(RawData.Name).Replace("fighter=", ""))
                    End If
                Next
            Next
            ' Nodes reach the tree only after every file has been read, in the list's sorted key
            ' order, so an error while reading leaves the tree empty.
            For Each tnTeam As TreeNode In slTeams.Values
                trvTeams.Nodes.Add(tnTeam)
            Next
            trvTeams.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
