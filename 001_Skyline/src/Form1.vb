''' <summary>
''' Form1 keeps all of its state in its controls: TextBox2 holds the game module's base address as
''' decimal text, Label15, Label7 and Radian_1p hold the target values, and hidden labels hold
''' values read back from the game. Timer1 polls the hotkeys and switches three worker timers on and
''' off. Each worker timer reads a value from the halo2 process and rewrites it whenever it differs
''' from the target.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Handles and addresses are declared as 32-bit Integer throughout, so every address built here
    ''' must fit in an Integer.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "User32" (ByVal hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer
    Public Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Public Declare Function FindWindow Lib "User32" Alias "FindWindowA" (ByVal Classname As String, ByVal WindowName As String) As Integer
    ''' <summary>
    ''' lpBuffer is one Integer passed by reference, so callers pack the bytes they want written
    ''' into an integer, and nSize says how many of its bytes are copied.
    ''' </summary>
    Public Declare Function WriteProcessMemory Lib "kernel32" (ByVal hProcess As Integer, ByVal lpBaseAddress As Integer, ByRef lpBuffer As Integer, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Integer
    ''' <summary>
    ''' The read lands in a single Integer by reference. When nSize is smaller than 4, only the low
    ''' bytes are filled and the rest keep whatever the variable already held.
    ''' </summary>
    Public Declare Function ReadProcessMemory Lib "kernel32" (ByVal hProcess As Integer, ByVal lpBaseAddress As Integer, ByRef lpBuffer As Integer, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Integer
    Public Declare Function VirtualProtectEx Lib "kernel32" (ByVal hProcess As Integer, ByVal lpAddress As Integer, ByVal dwSize As Integer, ByVal flNewProtect As Integer, ByRef lpflOldProtect As Integer) As Integer

    ''' <summary>
    ''' GetKeyState sets the high bit while the key is down and uses the low bit for toggle state.
    ''' Timer1 treats any result other than 0 (up) or 1 (up, toggled) as "pressed".
    ''' </summary>
    Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Short) As Integer
    Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Long) As Integer

    Dim h2_dir_path As String
    ''' <summary>
    ''' Virtual-key codes for the nine hotkeys. Form1_Load loads them from My.Settings, the *_Click
    ''' rebind handlers replace them, and Timer1_Tick polls them on every tick.
    ''' </summary>
    Dim on_off_3p As Keys
    Dim on_off_fov_1p As Keys
    Dim on_off_fov_3p As Keys
    Dim fov_1p_in_key As Keys
    Dim fov_1p_out_key As Keys
    Dim fov_3p_in_key As Keys
    Dim fov_3p_out_key As Keys
    Dim height_3p_up As Keys
    Dim height_3p_down As Keys

    ''' <summary>
    ''' Whether each toggle hotkey was down on the previous Timer1 tick, so that a held toggle
    ''' flips only once.
    ''' </summary>
    Dim held_3p, held_fov_1p, held_fov_3p As Boolean

    Private Const PAGE_NOACCESS As Long = 1
    Private Const PAGE_READONLY As Long = 2
    Private Const PAGE_READWRITE As Long = 4
    Private Const PAGE_WRITECOPY As Long = 8
    Private Const PAGE_EXECUTE As Long = 16
    Private Const PAGE_EXECUTE_READ As Long = 32
    Private Const PAGE_EXECUTE_READWRITE As Long = 64
    Private Const PAGE_EXECUTE_WRITECOPY As Long = 128
    Private Const PAGE_GUARD As Long = 256
    Private Const PAGE_NOCACHE As Long = 512
    ''' <summary>
    ''' Access mask passed to every OpenProcess call in this class, so one handle serves for
    ''' reading, writing and changing page protection.
    ''' </summary>
    Private Const PROCESS_ALL_ACCESS As Int32 = 2035711
    ''' <summary>
    ''' Offset chosen from the map-name prefix in Get_FoV_pointer_1p, or 0 when no prefix matches.
    ''' </summary>
    Dim map_identity As Integer

    ''' <summary>
    ''' Converts radians to degrees. For example, 1.22 * 180 / π ≈ 69.9, which the callers then
    ''' round to 70, matching the designer's default label pair of 1.22 and 70.
    ''' </summary>
    Public Function RadianToDegree(ByVal radians As Single) As Single
        Return (radians * 180) / Math.PI

    End Function

    ''' <summary>
    ''' Writes a fixed 4-byte value at base + 4883614, the same address Set_View_third writes.
    ''' Timer1 calls this once when third person is switched off, just before it stops Third_check.
    ''' </summary>
    Sub Set_view_first_dead()

        Dim handle As IntPtr
        Try
            ' GetProcessesByName takes the name without ".exe". If several processes match, only
            ' the first is used.
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            ' OpenProcess returns zero on failure, so the write is skipped rather than attempted
            ' on an invalid handle.
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long


            Dim bytehp As Byte() = Nothing


            ' TextBox2 holds the module base address as decimal text, and VB's + turns the text
            ' into a number here. For example, a base of 1000000 gives 1000000 + 4883614 =
            ' 5883614. If TextBox2 is empty the conversion throws and the Catch below ends the
            ' call quietly.
            Ereket(0) = 4883614 + TextBox2.Text

            Reka(0) = "-459595860410368"

            ' BitConverter.GetBytes on a Single gives its four IEEE 754 bytes, and ToInt32
            ' reinterprets them unchanged. The integer buffer therefore carries the float's exact
            ' bit pattern into WriteProcessMemory.
            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            ' Asks for the 4 target bytes to become read-write before writing. The returned status
            ' is not checked.
            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            ' Copies exactly 4 bytes from the packed integer into the game. Any failure here, or
            ' anywhere in the Try, is swallowed, which leaves the game unchanged without notice.
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception

        Finally
            ' Closes the handle however the Try ends, a failed conversion included.
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Same address and packing as Set_view_first_dead but with a different value. Third_check
    ''' calls it on every tick, so the game's value is reasserted continuously while third person is
    ''' on.
    ''' </summary>
    Sub Set_View_third()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing


            Ereket(0) = 4883614 + TextBox2.Text

            Reka(0) = "-48318382080"

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)

        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the 4 bytes at base + 4883614, the address the two view setters write, and shows them
    ''' as a Single in the hidden Label2.
    ''' </summary>
    Sub Get_FoV()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing


            Ereket(0) = 4883614 + TextBox2.Text
            ' The read goes into a Long. GetBytes(Long) returns 8 little-endian bytes, and
            ' ToSingle decodes only the first 4, which are exactly the 4 that were read.
            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 4, 0)
            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToSingle(bytehp, 0)

            Label2.Text = Reka(0)

        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the first halo2 process's main-module base address in TextBox2 as decimal text. Every
    ''' fixed offset in this class is added to it. The tick handlers call it again whenever TextBox2
    ''' is empty.
    ''' </summary>
    Sub Get_base_address()
        Try

            Dim p As Process() = Process.GetProcessesByName("halo2")
            Dim module_base_address As ProcessModule = p(0).MainModule
            TextBox2.Text = (module_base_address.BaseAddress.ToString)

        Catch ex As Exception
            ' With no process, p(0) throws, so this branch reports the problem and stops all three
            ' worker timers, which would otherwise keep failing on every tick.
            MessageBox.Show("Halo 2 is currently not running!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Third_check.Enabled = False
            Fov_1p_check.Enabled = False
            Fov_3p_check.Enabled = False

        End Try
    End Sub

    ''' <summary>
    ''' Writes Label15's height step, converted to a Single, to base + 4883644. For example, Label15
    ''' = "3" is written as 3.0. Get_3p_height reads the same address back.
    ''' </summary>
    Sub Set_height()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing

            Ereket(0) = 4883644 + TextBox2.Text

            Reka(0) = Label15.Text

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception


        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Writes Label7's third-person field-of-view value, in radians, as a Single to base + 4274048.
    ''' Get_FoV_3p reads the same address.
    ''' </summary>
    Sub write_fov_3p()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing

            Ereket(0) = 4274048 + TextBox2.Text

            Reka(0) = Label7.Text

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception


        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub


    ''' <summary>
    ''' Writes Radian_1p's value as a Single to the address that Get_FoV_pointer_1p left in
    ''' mycrapper_here_1p_pointer. That call has to come first in the same tick, or the address is
    ''' stale or missing.
    ''' </summary>
    Sub write_fov_1p()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing

            ' CInt fails while the label still shows its designer text, so before the pointer is
            ' resolved the Catch turns this call into a no-op.
            Ereket(0) = CInt(mycrapper_here_1p_pointer.Text)

            Reka(0) = Me.Radian_1p.Text

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception
        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub
    ''' <summary>
    ''' Writes 1.2217305 rad, which is 1.2217305 × 180 / π ≈ 70.0°, to the resolved first-person
    ''' address. Timer1 calls it when first-person field of view is switched off.
    ''' </summary>
    Sub Set_fov_1p_default()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing

            Ereket(0) = CInt(mycrapper_here_1p_pointer.Text)

            Reka(0) = 1.2217305

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception
        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the same 70° default to the fixed third-person address at base + 4274048. Timer1
    ''' calls it when third-person field of view is switched off.
    ''' </summary>
    Sub Set_fov_3p_default()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing
            Ereket(0) = 4274048 + TextBox2.Text

            Reka(0) = 1.2217305

            bytehp = BitConverter.GetBytes(Reka(0))
            longReka(0) = BitConverter.ToInt32(bytehp, 0)

            Call VirtualProtectEx(handle, Ereket(0), 4, PAGE_READWRITE, 0)
            Call WriteProcessMemory(handle, Ereket(0), longReka(0), 4, 0)


        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves the first-person field-of-view address. It picks an offset by matching the text in
    ''' Box_Map_Name, reads a 4-byte integer at base + offset, adds 976 and leaves the result in
    ''' mycrapper_here_1p_pointer for the readers and writers. Read_Map_Name must have filled
    ''' Box_Map_Name beforehand.
    ''' </summary>
    Sub Get_FoV_pointer_1p()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            ' Every buffer here is an Integer, because the value read is used as an address and
            ' not as a float.
            Dim Ereket(1) As Integer, Reka(1) As Integer
            Dim longReka(1) As Integer


            Dim bytehp As Byte() = Nothing


            ' i must match first letter with the proper first 4 ltrs
            map_identity = 0
            If Box_Map_Name.Text = "Zanz" Then
                map_identity = 10752824
            End If
            If Box_Map_Name.Text = "Beav" Then
                map_identity = 10752056
            End If
            If Box_Map_Name.Text = "Lock" Then
                map_identity = 10752032
            End If
            If Box_Map_Name.Text = "Asce" Then
                map_identity = 10751908
            End If
            If Box_Map_Name.Text = "Mids" Then
                map_identity = 10751856
            End If
            If Box_Map_Name.Text = "Ivor" Then
                map_identity = 10752676
            End If
            If Box_Map_Name.Text = "Buri" Then
                map_identity = 10751932
            End If
            If Box_Map_Name.Text = "Colo" Then
                map_identity = 10752136
            End If
            If Box_Map_Name.Text = "Coag" Then
                map_identity = 10752328
            End If
            If Box_Map_Name.Text = "Head" Then
                map_identity = 10752992
            End If
            If Box_Map_Name.Text = "Wate" Then
                map_identity = 10752328
            End If
            If Box_Map_Name.Text = "Foun" Then
                map_identity = 10752040
            End If
            If Box_Map_Name.Text = "Cont" Then
                map_identity = 10752516
            End If
            If Box_Map_Name.Text = "Warl" Then
                map_identity = 10752352
            End If
            If Box_Map_Name.Text = "Sanc" Then
                map_identity = 10752264
            End If
            If Box_Map_Name.Text = "Turf" Then
                map_identity = 10752996
            End If
            If Box_Map_Name.Text = "Back" Then
                map_identity = 10752024
            End If
            If Box_Map_Name.Text = "Elon" Then
                map_identity = 10752392
            End If
            If Box_Map_Name.Text = "Gemi" Then
                map_identity = 10752544
            End If
            If Box_Map_Name.Text = "Reli" Then
                map_identity = 10752164
            End If
            If Box_Map_Name.Text = "Term" Then
                map_identity = 10752636
            End If
            If Box_Map_Name.Text = "Upli" Then
                map_identity = 10752700
            End If
            If Box_Map_Name.Text = "Dist" Then
                map_identity = 10753168
            End If
            ' On a map not listed (a menu, say) the pointer goes back to unresolved, so the readers
            ' and writers do nothing rather than use another map's slot.
            If map_identity = 0 Then
                mycrapper_here_1p_pointer.Text = "crapper"
                Exit Sub
            End If


            ' Text plus Integer is numeric addition here, giving the absolute address of the
            ' stored pointer.
            Ereket(0) = TextBox2.Text + map_identity

            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 4, 0)

            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToInt32(bytehp, 0)

            ' The pointer read from the game is stored as text, converted back and offset by 976.
            ' For example, a read of 20000000 leaves "20000976" in the label.
            mycrapper_here_1p_pointer.Text = Reka(0)


            Dim pointer As Integer
            pointer = CInt(mycrapper_here_1p_pointer.Text)
            pointer = 976 + pointer
            mycrapper_here_1p_pointer.Text = pointer

        Catch ex As Exception
            If mycrapper_here_1p_pointer.Text = 1017 Then
                MessageBox.Show("Put something here u lazy ass D:")
            End If
        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the float at base + 4883644, the address Set_height writes, into the hidden height_get
    ''' label. Third_check_Tick compares that label with Label15.
    ''' </summary>
    Sub Get_3p_height()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing

            Ereket(0) = 4883644 + TextBox2.Text
            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 4, 0)
            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToSingle(bytehp, 0)

            height_get.Text = Reka(0)

        Catch ex As Exception


        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub


    ''' <summary>
    ''' Reads 2 bytes at base + 4883615, one byte past the view address, and shows them as an
    ''' integer in the hidden Value_3p label.
    ''' </summary>
    Sub Get_3p_value()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If
            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Integer

            Dim bytehp As Byte() = Nothing

            Ereket(0) = 4883615 + TextBox2.Text
            ' Only 2 bytes are copied, so the upper bytes of the buffer stay at their initial
            ' zero, and ToInt32 yields a value from 0 to 65535.
            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 2, 0)
            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToInt32(bytehp, 0)

            Value_3p.Text = Reka(0)

        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the float at the resolved first-person address and rounds it to 2 decimals into
    ''' get_fov_1p_label. Fov_1p_check_Tick compares that text with Radian_1p, which is always in
    ''' hundredths.
    ''' </summary>
    Sub Get_FoV_1p()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing


            Ereket(0) = CInt(mycrapper_here_1p_pointer.Text)

            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 4, 0)

            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToSingle(bytehp, 0)

            ' Rounding makes a stored 1.2217305 display as "1.22", which equals the slider text,
            ' so no rewrite follows.
            get_fov_1p_label.Text = Math.Round(Reka(0), 2)

        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the float at base + 4274048 and rounds it to 2 decimals into fov_3p_value, for
    ''' comparison with Label7's hundredths.
    ''' </summary>
    Sub Get_FoV_3p()
        Dim handle As IntPtr
        Try
            Dim procs As Process() = Process.GetProcessesByName("halo2")
            If procs.Length = 0 Then
                Exit Sub
            End If
            handle = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
            If handle = IntPtr.Zero Then
                Exit Sub
            End If

            Dim Ereket(1) As Integer, Reka(1) As Single
            Dim longReka(1) As Long

            Dim bytehp As Byte() = Nothing


            Ereket(0) = 4274048 + TextBox2.Text

            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 4, 0)

            bytehp = BitConverter.GetBytes(longReka(0))
            Reka(0) = BitConverter.ToSingle(bytehp, 0)

            fov_3p_value.Text = Math.Round(Reka(0), 2)

        Catch ex As Exception

        Finally
            If handle <> IntPtr.Zero Then Call CloseHandle(handle)
        End Try
    End Sub

    ''' <summary>
    ''' Copies four 2-byte units starting at base + 9925484 into Box_Map_Name, where
    ''' Get_FoV_pointer_1p matches them against its prefix list. There is no Try here, so a
    ''' conversion or read failure propagates to the caller.
    ''' </summary>
    Sub Read_Map_Name()
        Dim procs As Process() = Process.GetProcessesByName("Halo2")
        ' With TextBox2 still empty (the game started after this tool) there is no address to read
        ' yet; the tick handler's empty-base recovery then fills it in.
        If procs.Length = 0 OrElse Me.TextBox2.Text = "" Then
            Exit Sub
        End If
        Dim handle As IntPtr = OpenProcess(PROCESS_ALL_ACCESS, 0, procs(0).Id)
        If handle = IntPtr.Zero Then
            MessageBox.Show("Failed to open Halo(CE) process.")
            Exit Sub
        End If

        Dim Ereket(1) As Integer
        Dim longReka(1) As Long
        Dim bytehp() As Byte = Nothing

        Ereket(0) = Me.TextBox2.Text + 9925484

        ' The box is cleared first because Paste inserts at the caret, so each pass appends one
        ' more unit.
        Box_Map_Name.Text = ""

        For x As Integer = 1 To 4

            ' Two bytes is one UTF-16 code unit, decoded by Encoding.Unicode on the next lines.
            Call ReadProcessMemory(handle, Ereket(0), longReka(0), 2, 0)
            bytehp = BitConverter.GetBytes(longReka(0))
            Dim character As String = System.Text.Encoding.Unicode.GetString(bytehp)
            Me.Box_Map_Name.Paste(character)
            ' Advances by one UTF-16 unit for the next character.
            Ereket(0) += 2

        Next x
        Call CloseHandle(handle)
    End Sub

    ''' <summary>
    ''' Timer1 is enabled from the designer with the default 100 ms interval. A held step key is
    ''' seen as pressed on every tick and repeats about ten times a second; a toggle flips once per
    ''' press, however long it is held.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' i dont know proper timers for good spd of writing, so i learnign and trying stuffs

        ' Hotkeys n shit

        Dim down_3p As Boolean = GetKeyState(on_off_3p) <> 0 AndAlso GetKeyState(on_off_3p) <> 1
        If down_3p AndAlso Not held_3p Then
            ' Enabling Third_check starts the continuous view and height writes. When disabling,
            ' the first-person value is written before the timer stops, so the game is not left in
            ' third person.
            If Third_check.Enabled = False Then
                Third_check.Enabled = True
            Else
                Set_view_first_dead()
                Third_check.Enabled = False

            End If
        End If
        held_3p = down_3p

        If GetKeyState(height_3p_up) <> 0 AndAlso GetKeyState(height_3p_up) <> 1 Then
            ' Capped at 5 because with HScrollBar3.Maximum = 14 and the default LargeChange of 10,
            ' the highest value a user can reach is 14 − 10 + 1 = 5. The hotkey stays within the
            ' slider's range.
            If Me.HScrollBar3.Value < 5 Then
                Me.HScrollBar3.Value += 1
                Label15.Text = HScrollBar3.Value
            End If
        End If

        If GetKeyState(height_3p_down) <> 0 AndAlso GetKeyState(height_3p_down) <> 1 Then
            If Me.HScrollBar3.Value > 0 Then
                Me.HScrollBar3.Value -= 1
                Label15.Text = HScrollBar3.Value
            End If
        End If

        ' The Scroll event does not fire when Value changes in code, so the radian and degree
        ' labels are refreshed here by hand, exactly as HScrollBar2_Scroll does.
        If GetKeyState(fov_1p_out_key) <> 0 AndAlso GetKeyState(fov_1p_out_key) <> 1 Then
            If Me.HScrollBar2.Value > 0 Then
                HScrollBar2.Value -= 1

                ' The slider is in hundredths of a radian. For example, 122 → "1.22" → 69.9° →
                ' "70". Fov_1p_check picks up the new Radian_1p text on its next tick.
                Me.Radian_1p.Text = HScrollBar2.Value / 100
                Me.Degrees_1p.Text = RadianToDegree(CSng(Radian_1p.Text))
                Dim number As Double = Convert.ToDouble(Degrees_1p.Text)
                number = Math.Round(number, 0)
                Degrees_1p.Text = number

            End If

        End If

        If GetKeyState(fov_1p_in_key) <> 0 AndAlso GetKeyState(fov_1p_in_key) <> 1 Then
            ' 192 is the highest reachable slider value (Maximum 201 − LargeChange 10 + 1), which
            ' is 1.92 rad ≈ 110°.
            If Me.HScrollBar2.Value < 192 Then
                HScrollBar2.Value += 1
                Me.Radian_1p.Text = HScrollBar2.Value / 100
                Me.Degrees_1p.Text = RadianToDegree(CSng(Radian_1p.Text))
                Dim number As Double = Convert.ToDouble(Degrees_1p.Text)
                number = Math.Round(number, 0)
                Degrees_1p.Text = number
            End If


        End If
        If GetKeyState(fov_3p_out_key) <> 0 AndAlso GetKeyState(fov_3p_out_key) <> 1 Then
            ' For third person, the "out" key raises the slider value and the "in" key lowers it.
            ' Both write Label7 and Label6, which Fov_3p_check and write_fov_3p read.
            If Me.HScrollBar1.Value < 192 Then
                HScrollBar1.Value += 1
                Me.Label7.Text = HScrollBar1.Value / 100
                Me.Label6.Text = RadianToDegree(CSng(Label7.Text))
                Dim number As Double = Convert.ToDouble(Label6.Text)

                number = Math.Round(number, 0)
                Label6.Text = number
            End If
        End If
        If GetKeyState(fov_3p_in_key) <> 0 AndAlso GetKeyState(fov_3p_in_key) <> 1 Then
            If Me.HScrollBar1.Value > 0 Then
                HScrollBar1.Value -= 1
                Me.Label7.Text = HScrollBar1.Value / 100
                Me.Label6.Text = RadianToDegree(CSng(Label7.Text))
                Dim number As Double = Convert.ToDouble(Label6.Text)

                number = Math.Round(number, 0)
                Label6.Text = number
            End If
        End If

        ' When switching off, the 70° default is restored only if a value has actually been read
        ' (the label no longer shows its designer text) and that value is not already 1.22.
        Dim down_fov_1p As Boolean = GetKeyState(on_off_fov_1p) <> 0 AndAlso GetKeyState(on_off_fov_1p) <> 1
        If down_fov_1p AndAlso Not held_fov_1p Then
            If Fov_1p_check.Enabled = False Then
                Fov_1p_check.Enabled = True
            Else
                If get_fov_1p_label.Text <> "1p fov" AndAlso get_fov_1p_label.Text <> 1.22 Then
                    Set_fov_1p_default()
                End If
                Fov_1p_check.Enabled = False

            End If
        End If
        held_fov_1p = down_fov_1p

        ' Same toggle as the first-person one, but checked against fov_3p_value and restored
        ' through Set_fov_3p_default.
        Dim down_fov_3p As Boolean = GetKeyState(on_off_fov_3p) <> 0 AndAlso GetKeyState(on_off_fov_3p) <> 1
        If down_fov_3p AndAlso Not held_fov_3p Then
            If Fov_3p_check.Enabled = False Then
                Fov_3p_check.Enabled = True
            Else
                If fov_3p_value.Text <> "3p_stuff_fov" AndAlso fov_3p_value.Text <> 1.22 Then
                    Set_fov_3p_default()
                End If
                Fov_3p_check.Enabled = False
            End If
        End If
        held_fov_3p = down_fov_3p

    End Sub


    ''' <summary>
    ''' Every rebind handler follows this pattern: set the dialog title, show it modally, then take
    ''' the chosen code from byte_key as decimal text. "none" means no valid key was chosen.
    ''' byte_key is reset to "none" afterwards so the next rebind cannot reuse a stale code.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' begin the set hotkey cycle

        Keys_dialog.Text = "Set Hotkey for: Third Person On/Off"

        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""Third Person On/Off"" will now be referenced back to: " & on_off_3p.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                ' Convert.ToByte limits codes to 0–255. The byte then widens to the Keys enum,
                ' and the same byte is stored in My.Settings.
                keyz = Convert.ToByte(byte_key.Text)
                on_off_3p = keyz
                My.Settings.key_3p = keyz
                ' Keys.ToString shows the enum name (for example "NumPad8") rather than the
                ' number.
                Button2.Text = on_off_3p.ToString
                byte_key.Text = "none"
            End If
        End If


    End Sub

    ''' <summary>
    ''' Resolves the base address before the timers can need it, loads the nine saved hotkeys, and
    ''' shows their names on the buttons. The blooper setting picks a background image, and image
    ''' "3" also switches all text to white.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Get_base_address()

        ' load keyz shit 
        on_off_3p = My.Settings.key_3p
        on_off_fov_1p = My.Settings.key_fov_1p
        on_off_fov_3p = My.Settings.key_fov_3p
        fov_1p_in_key = My.Settings.key_fov_1p_in
        fov_1p_out_key = My.Settings.key_fov_1p_out
        fov_3p_in_key = My.Settings.key_fov_3p_in
        fov_3p_out_key = My.Settings.key_fov_3p_out
        height_3p_up = My.Settings.key_height_up
        height_3p_down = My.Settings.key_height_down

        Button2.Text = on_off_3p.ToString
        Height_up.Text = height_3p_up.ToString
        fov_1p_in.Text = fov_1p_in_key.ToString
        fov_1p_out.Text = fov_1p_out_key.ToString
        fov_3p_in.Text = fov_3p_in_key.ToString
        fov_3p_out.Text = fov_3p_out_key.ToString
        FOV_1p_on_off.Text = on_off_fov_1p.ToString
        FOV_3p_on_off.Text = on_off_fov_3p.ToString
        Height_Down.Text = height_3p_down.ToString


        If My.Settings.blooper = "1" Then
            Me.BackgroundImage = My.Resources.blooper12
        End If
        If My.Settings.blooper = "2" Then
            Me.BackgroundImage = My.Resources.Blooper2
        End If
        If My.Settings.blooper = "3" Then
            Me.BackgroundImage = My.Resources.blooper3
            Me.ForeColor = Color.White
            Me.GroupBox1.ForeColor = Color.White
            Me.GroupBox2.ForeColor = Color.White
            Me.GroupBox3.ForeColor = Color.White
            Me.GroupBox4.ForeColor = Color.White
        End If


    End Sub

    ''' <summary>
    ''' Fires only on user interaction. Label7 gets radians (value / 100) and Label6 gets whole
    ''' degrees. For example, 150 → 1.5 → 85.9 → 86.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        Me.Label7.Text = HScrollBar1.Value / 100
        Me.Label6.Text = RadianToDegree(CSng(Label7.Text))
        Dim number As Double = Convert.ToDouble(Label6.Text)
        number = Math.Round(number, 0)

        Label6.Text = number

    End Sub

    ''' <summary>
    ''' The first-person counterpart of HScrollBar1_Scroll, feeding Radian_1p and Degrees_1p.
    ''' </summary>
    Private Sub HScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar2.Scroll
        Me.Radian_1p.Text = HScrollBar2.Value / 100
        Me.Degrees_1p.Text = RadianToDegree(CSng(Radian_1p.Text))
        Dim number As Double = Convert.ToDouble(Degrees_1p.Text)
        number = Math.Round(number, 0)

        Degrees_1p.Text = number
    End Sub

    ''' <summary>
    ''' Runs every 1 ms (in practice limited by the timer's resolution) while third person is on.
    ''' Height is written only when the value read back differs from the target, but the view value
    ''' is rewritten on every tick.
    ''' </summary>
    Private Sub Third_check_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Third_check.Tick
        Get_3p_height()
        ' This is a text comparison: a read of 3.0 shows as "3" and equals Label15's "3", so the
        ' write is skipped.
        If height_get.Text <> Label15.Text Then
            If TextBox2.Text = "" Then
                Get_base_address()
            End If
            Set_height()
        End If
        Set_View_third()
    End Sub


    Private Sub Height_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Height_up.Click
        Keys_dialog.Text = "Set Hotkey for: Height up"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""Height Up"" will now be referenced back to: " & height_3p_up.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                height_3p_up = keyz
                My.Settings.key_height_up = keyz
                Height_up.Text = height_3p_up.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    Private Sub Height_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Height_Down.Click
        Keys_dialog.Text = "Set Hotkey for: Height Down"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""Height Down"" will now be referenced back to: " & height_3p_down.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                height_3p_down = keyz
                My.Settings.key_height_down = keyz
                Height_Down.Text = height_3p_down.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub



    Private Sub fov_1p_in_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fov_1p_in.Click
        Keys_dialog.Text = "Set Hotkey for: 1P Fov In"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""1P Fov In"" will now be referenced back to: " & fov_1p_in_key.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                fov_1p_in_key = keyz
                My.Settings.key_fov_1p_in = keyz
                fov_1p_in.Text = fov_1p_in_key.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    Private Sub fov_1p_out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fov_1p_out.Click
        Keys_dialog.Text = "Set Hotkey for: 1P Fov Out"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""1P Fov Out"" will now be referenced back to: " & fov_1p_out_key.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                fov_1p_out_key = keyz
                My.Settings.key_fov_1p_out = keyz
                fov_1p_out.Text = fov_1p_out_key.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    Private Sub fov_3p_in_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fov_3p_in.Click
        Keys_dialog.Text = "Set Hotkey for: 3P Fov In"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""3P Fov In"" will now be referenced back to: " & fov_3p_in_key.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                fov_3p_in_key = keyz
                My.Settings.key_fov_3p_in = keyz
                fov_3p_in.Text = fov_3p_in_key.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    Private Sub fov_3p_out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fov_3p_out.Click
        Keys_dialog.Text = "Set Hotkey for: 3P Fov Out"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""3P Fov Out"" will now be referenced back to: " & fov_3p_out_key.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                fov_3p_out_key = keyz
                My.Settings.key_fov_3p_out = keyz
                fov_3p_out.Text = fov_3p_out_key.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub



    Private Sub FOV_1p_on_off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FOV_1p_on_off.Click
        Keys_dialog.Text = "Set Hotkey for: 1P Fov On/Off"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""1P Fov On/Off"" will now be referenced back to: " & on_off_fov_1p.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                on_off_fov_1p = keyz
                My.Settings.key_fov_1p = keyz
                FOV_1p_on_off.Text = on_off_fov_1p.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    Private Sub FOV_3p_on_off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FOV_3p_on_off.Click
        Keys_dialog.Text = "Set Hotkey for: 3P Fov On/Off"
        Dim result As DialogResult = Keys_dialog.ShowDialog()

        If result = DialogResult.OK Then
            If byte_key.Text = "none" Then
                MessageBox.Show("Hotkey was invalid and was not set. Hotkey for: ""3P Fov On/Off"" will now be referenced back to: " & on_off_fov_3p.ToString & ".", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim keyz As Byte
                keyz = Convert.ToByte(byte_key.Text)
                on_off_fov_3p = keyz
                My.Settings.key_fov_3p = keyz
                FOV_3p_on_off.Text = on_off_fov_3p.ToString
                byte_key.Text = "none"
            End If
        End If

    End Sub

    ''' <summary>
    ''' The order matters: the map name picks the offset, the offset gives the pointer, the pointer
    ''' gives the current value, and only then can the value be compared and rewritten.
    ''' </summary>
    Private Sub Fov_1p_check_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fov_1p_check.Tick

        Read_Map_Name()

        Get_FoV_pointer_1p()
        Get_FoV_1p()
        ' A value above 2 or below 0 read from the game stops the timer, so nothing further is
        ' written to that address until the hotkey turns it on again. The designer text means
        ' nothing has been read yet.
        If get_fov_1p_label.Text <> "1p fov" AndAlso (get_fov_1p_label.Text > 2 OrElse get_fov_1p_label.Text < 0) Then
            If get_fov_1p_label.Text < 0 Then
                Fov_1p_check.Enabled = 0
            End If
            Fov_1p_check.Enabled = 0
        End If

        ' Both sides are hundredths text, so a write happens only when the game's rounded value
        ' differs from the slider's.
        If Radian_1p.Text <> get_fov_1p_label.Text Then
            If TextBox2.Text = "" Then
                Get_base_address()
            End If
            write_fov_1p()
        End If

    End Sub

    ''' <summary>
    ''' The third-person counterpart of Fov_1p_check_Tick. It uses the fixed address, so no name
    ''' lookup or pointer resolution is needed.
    ''' </summary>
    Private Sub Fov_3p_check_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fov_3p_check.Tick
        Get_FoV_3p()
        If fov_3p_value.Text <> "3p_stuff_fov" AndAlso (fov_3p_value.Text > 2 OrElse fov_3p_value.Text < 0) Then
            If fov_3p_value.Text < 0 Then
                Fov_3p_check.Enabled = False
            End If
            Fov_3p_check.Enabled = False
        End If

        If Label7.Text <> fov_3p_value.Text Then
            If TextBox2.Text = "" Then
                Get_base_address()
            End If
            write_fov_3p()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same three-step first-person lookup once, without writing anything. Button3 is
    ''' disabled in the designer.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Read_Map_Name()
        Get_FoV_pointer_1p()
        Get_FoV_1p()

    End Sub

    ''' <summary>
    ''' Mirrors the slider into Label15, the value that Third_check_Tick and Set_height use.
    ''' </summary>
    Private Sub HScrollBar3_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar3.Scroll
        Label15.Text = HScrollBar3.Value

    End Sub

    Private Sub Label1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

        Dialog1.ShowDialog()
    End Sub

    Private Sub Get_map_name_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
