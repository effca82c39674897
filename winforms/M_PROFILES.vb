''' <summary>
''' Keeps two audio and container profiles in the PROFILES array and stores them in a pipe-delimited
''' text file in DATA_FOLDER. PROFILE_START must run first: when the file is absent it fills in
''' defaults and writes them, otherwise it reads them back. The file holds a version line, then one
''' line per array element in array order. A version mismatch restores the defaults and rewrites the
''' file, and any read or write error goes to DIALOG_ERROR.
''' </summary>
Module M_PROFILES

    Structure CURRENT_PROFILE
        Dim PROFILE As PROFILE
        Dim CONTAINER As O_CONTAINER
        Dim CODEC As A_CODEC
        Dim BPS As A_BPS
        Dim DAN As A_DAN
        Dim CODEC_2 As A_CODEC
        Dim BPS_2 As A_BPS
        Dim DAN_2 As A_DAN
    End Structure


    Enum PROFILE
        MKV
        MP4
    End Enum

    Public MKV As CURRENT_PROFILE
    Public MP4 As CURRENT_PROFILE
    ''' <summary>
    ''' Structures are copied into the array, so later changes to PROFILES do not show up in the MKV
    ''' and MP4 fields.
    ''' </summary>
    Public PROFILES() As CURRENT_PROFILE = {MKV, MP4}

    Private B4_PROFILE_NAME As String = "BOX4.4P"
    ''' <summary>
    ''' Written as the first line of the file; loading accepts the file only when this value matches
    ''' exactly.
    ''' </summary>
    Private B4_PROFILE_VERSION As Integer = 1000


    Public Sub PROFILE_START()

        If IO.File.Exists(IO.Path.Combine(DATA_FOLDER, B4_PROFILE_NAME)) = False Then

            PROFILES_SETUP()
            PROFILES_SAVE()

        Else

            PROFILES_LOAD()

        End If

    End Sub

    Private Sub PROFILES_SETUP()

        'MKV
        PROFILES(0).PROFILE = PROFILE.MKV
        PROFILES(0).CONTAINER = O_CONTAINER.MKV
        PROFILES(0).CODEC = A_CODEC.MP3
        PROFILES(0).BPS = A_BPS.K160
        PROFILES(0).DAN = A_DAN.ENABLED
        PROFILES(0).CODEC_2 = A_CODEC.COPY
        PROFILES(0).BPS_2 = A_BPS.K160
        PROFILES(0).DAN_2 = A_DAN.DISABLED

        'MP4
        PROFILES(1).PROFILE = PROFILE.MP4
        PROFILES(1).CONTAINER = O_CONTAINER.MP4
        PROFILES(1).CODEC = A_CODEC.AAC
        PROFILES(1).BPS = A_BPS.K128
        PROFILES(1).DAN = A_DAN.ENABLED
        PROFILES(1).CODEC_2 = A_CODEC.COPY
        PROFILES(1).BPS_2 = A_BPS.K128
        PROFILES(1).DAN_2 = A_DAN.DISABLED

    End Sub

    Public Sub PROFILES_SAVE()

        Try

            If IO.Directory.Exists(DATA_FOLDER) = False Then IO.Directory.CreateDirectory(DATA_FOLDER)

            Using create_sw As New IO.StreamWriter(IO.Path.Combine(DATA_FOLDER, B4_PROFILE_NAME))
                create_sw.WriteLine(B4_PROFILE_VERSION)

                For i As Integer = 0 To PROFILES.Count - 1
                    ' Enum values are joined as their integer values, eight fields in the same
                    ' order PROFILES_LOAD splits them back out.
                    create_sw.WriteLine(PROFILES(i).PROFILE & "|" & PROFILES(i).CONTAINER & "|" & PROFILES(i).CODEC & "|" & PROFILES(i).BPS & "|" & PROFILES(i).DAN & "|" & PROFILES(i).CODEC_2 & "|" & PROFILES(i).BPS_2 & "|" & PROFILES(i).DAN_2)
                Next
            End Using

        Catch ex As Exception

            DIALOG_ERROR(ex, 0)

        End Try

    End Sub

    Private Sub PROFILES_LOAD()

        Try

            Using load_sr As New IO.StreamReader(IO.Path.Combine(DATA_FOLDER, B4_PROFILE_NAME))

                ' A non-numeric first line makes CInt throw, which goes to the error dialog
                ' instead of restoring defaults.
                If CInt(load_sr.ReadLine) = B4_PROFILE_VERSION Then
                    For i As Integer = 0 To PROFILES.Count - 1
                        ' Each row must supply at least eight fields, which are converted back to
                        ' the enum types on assignment.
                        Dim profile_data As String() = load_sr.ReadLine.Split("|")
                        PROFILES(i).PROFILE = profile_data(0)
                        PROFILES(i).CONTAINER = profile_data(1)
                        PROFILES(i).CODEC = profile_data(2)
                        PROFILES(i).BPS = profile_data(3)
                        PROFILES(i).DAN = profile_data(4)
                        PROFILES(i).CODEC_2 = profile_data(5)
                        PROFILES(i).BPS_2 = profile_data(6)
                        PROFILES(i).DAN_2 = profile_data(7)
                    Next

                    ' Leaving here still closes the reader and skips the reset below.
                    Exit Sub
                End If

            End Using

            'outdated file: save defaults again
            PROFILES_SETUP()
            ' Runs only after the Using block has closed the reader, so the same file can be
            ' overwritten.
            PROFILES_SAVE()

        Catch ex As Exception

            DIALOG_ERROR(ex, 0)

        End Try

    End Sub

End Module
