''' <summary>
''' Shows a fixed list of numbered getting-started hints when the form loads, covering running
''' shifts, issuing customer session passwords and customising the client screen, and is dismissed
''' with a Close button. No state is kept and nothing is read from disk or a database, because all
''' of the text is built in code.
''' </summary>
Public Class frmGettingStartedHints

    ''' <summary>
    ''' Builds the whole hint text as one string on every load. Each Chr(10) &amp; Chr(10) pair ends
    ''' a hint with a line feed and leaves a blank line before the next number, so the label shows
    ''' six separate paragraphs. Folder paths and file names in the hints are plain literals, not
    ''' read from settings, so they must be edited here if the client installs elsewhere.
    ''' </summary>
    Private Sub frmGettingStartedHints_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblHints.Text = "1. [At EvdaRex Prepaid] At the beginning of a shift, go to the main menu and select file then click start a new shift. At the end of the shift you must go there again but this time around click end current shift. This operation combines all your transactions for the shift together so that you can be able to generate a shift sales report. " & Chr(10) & Chr(10) & "2. [At EvdaRex Prepaid] To generate a password for a customer first make sure that the New session radio button on the top left hand side of the main window is selected then click on the box that represents the pc that you wan't to allocate to the customer. Select the product name and click create on the create a new Session dialogue box that comes up so that the box turns green and shows you a number password on the bottom line. You must give this password to the customer to go and enter it at the client PC." & Chr(10) & Chr(10) & "3.[At EvlaTra Client Prepaid] If you wan't to insert a background picture on EvlaTra Client screen shield, simply insert the picture file into the folder C:\Program Files\EvlaTra Client Prepaid and rename the picture file to image. The file type can be .jpg or .bmp or .gif" & Chr(10) & Chr(10) & "4. [At EvlaTra Client Prepaid] If you wan't to modify the notice and disclaimer at EvlaTra Client Prepaid go into C:\Program Files\EvlaTra Client Prepaid and right click on the file called disclaimer.rtf and click on open with Wordpad (Please note that you must open disclaimer.rtf with wordpad only and not notepad or microsoft word etc. because this corrupts the rtf file format). Edit and save the docoment, you will notice that the changes will take effect when you do a test login with a customer password. If you wan't to completely remove the notice and disclaimer simply delete the file named C:\Program Files\EvlaTra Client Prepaid\disclaimer.rtf" & Chr(10) & Chr(10) & "5. [At EvlaTra Client Prepaid] When a customer is logged on and the timer is showing, he/she is  restricted from accessing Control Panel, Display Properties, Registry, My Network Places etc. If you wish to grant temporary access to these windows when the timer is on, you must double click anywhere on the black area of the timer. This action will prompt you for a client override password which is admin (if you did not change it from its default value) before the temporary permission to access the restricted windows can be granted." & Chr(10) & Chr(10) & "6. The rest of the procedure is pretty straight forward. We will leave it for you to figure it out. Feel free to contact us for telephonic assistance on the contact number that is published on our website www.vendor.example"
    End Sub

    ''' <summary>
    ''' Close disposes a form that was opened with Show. A form opened with ShowDialog is only
    ''' hidden, and the caller still holds the instance.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lblHints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHints.Click

    End Sub
End Class
