''' <summary>
''' Captures the second fingerprint for the user in frm_OwnerAdd, following the same steps as the
''' first-fingerprint form. The capture button runs ExtractTemplate, which loops until a template is
''' extracted or image capture fails. It shows each image in PictureBox1 and stores the result in
''' frm_OwnerAdd.Fp02. Clearing calls DeleteFinger2 for the user's ID and name and resets Fp02.
''' </summary>
Public Class frm_Finger2

#Region "指纹pb2"
    Private m_Template() As Byte
    Private m_TemplateSize As Integer
    Private Const MAX_TEMPLATE_SIZE As Integer = 1024

    Private Sub finger_mdf_Click(sender As System.Object, e As System.EventArgs) Handles finger_mdf.Click
        ' If capture fails, the previous template stays in Fp02 because nothing is assigned.
        ExtractTemplate(m_Template, m_TemplateSize)
    End Sub
    Private Sub DrawCapturedImage(ByRef Scanner As Suprema.UFScanner)

        Dim imgResolution As Integer
        Dim BitImage As Bitmap = Nothing

        Dim Gr As Graphics
        Gr = PictureBox1.CreateGraphics()
        Try

            Scanner.GetCaptureImageBuffer(BitImage, imgResolution)
            Dim OldImage As Image = PictureBox1.Image
            PictureBox1.Image = BitImage
            ' The previous bitmap is disposed after it is replaced, so repeated scans do not keep
            ' old images alive.
            If OldImage IsNot Nothing Then OldImage.Dispose()

        Finally
            Gr.Dispose()
        End Try
    End Sub
    Private Function ExtractTemplate(ByRef Template() As Byte, ByRef TemplateSize As Integer) As Boolean
        Dim rv As Suprema.UFS_STATUS

        Dim qltData As Integer

        frm_OwnerAdd.m_Scanner.ClearCaptureImageBuffer()

        MessageBox.Show("请放上手指")

        ' TemplateSize is reset to 0 before the loop, so it is 0 whenever capture fails before any
        ' extraction.
        TemplateSize = 0
        Do
            '生成指纹
            rv = frm_OwnerAdd.m_Scanner.CaptureSingleImage()
            If rv <> Suprema.UFS_STATUS.OK Then
                Suprema.UFScanner.GetErrorString(rv, frm_OwnerAdd.m_strError)
                MessageBox.Show(frm_OwnerAdd.m_strError, "采集指纹图像失败")
                Return False
            End If

            DrawCapturedImage(frm_OwnerAdd.m_Scanner)

            rv = frm_OwnerAdd.m_Scanner.Extract(Template, TemplateSize, qltData)

            If rv = Suprema.UFS_STATUS.OK Then

                ' A score below 40 still counts as success; it only changes the message.
                If qltData >= 40 Then


                    MessageBox.Show("提取指纹成功,指纹清晰")
                    ' This array is m_Template itself, so Fp02 and this form share one buffer.
                    frm_OwnerAdd.Fp02 = Template
                Else

                    MessageBox.Show("提取指纹成功,指纹模糊")
                    frm_OwnerAdd.Fp02 = Template
                End If

                Exit Do
            Else
                Suprema.UFScanner.GetErrorString(rv, frm_OwnerAdd.m_strError)
                ' The loop then starts again with a new capture.
                MessageBox.Show(frm_OwnerAdd.m_strError, "提取指纹信息失败")
            End If
        Loop
        Return True
    End Function

    Private Sub finger_clr_Click(sender As System.Object, e As System.EventArgs) Handles finger_clr.Click
        Module1.DBStore.DeleteFinger2(frm_OwnerAdd.UserID_finger, frm_OwnerAdd.UserName_finger)
        frm_OwnerAdd.Fp02 = Nothing

    End Sub

    Private Sub frm_Finger2_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Allocation happens here rather than at declaration, so the template array is Nothing
        ' until the form loads.
        ReDim m_Template(MAX_TEMPLATE_SIZE)

    End Sub

#End Region
End Class
