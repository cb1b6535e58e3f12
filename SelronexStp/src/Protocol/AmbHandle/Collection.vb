' Holds one instance of each AmbHandle message type in public fields, giving one place to reach
' them all. Initialize creates a fresh instance for every field, and the constructor calls it, so
' all fields are set after construction. Clear instead calls Initialize on each existing instance,
' keeping the same objects, so references held elsewhere stay valid.
Namespace Protocol.AmbHandle

    Public Class Collection

        ''' <summary>
        ''' The fields are public and writable. Clear resets whatever object a field holds at that
        ''' moment, and it throws a NullReferenceException if a field has been set to Nothing.
        ''' </summary>
        Public EchoBack As EchoBack

        Public Position As Position

        Public Current As Current

        Public Scale As Scale

        Public Identification As Identification

        Public WriteDataSetting As WriteDataSetting

        Public Data As Data

        Public ReadDataSetting As ReadDataSetting

        Public ScopeData As ScopeData

        Public ScopeSetting As ScopeSetting

        Public TuningSetting As TuningSetting

        Public TestBox As TestBox

        Public TestCurrent As TestCurrent

        Public TuningPosition As TuningPosition

        '***************************************************************************************************
        Public Sub New()

            Initialize()

        End Sub
        '***************************************************************************************************


        '***************************************************************************************************
        Public Sub Initialize()


            ' Replaces every object, so any code still holding an earlier instance keeps the old
            ' data and is no longer connected to this collection.
            Me.EchoBack = New EchoBack

            Me.Position = New Position

            Me.Current = New Current

            Me.Scale = New Scale

            Me.Identification = New Identification

            Me.WriteDataSetting = New WriteDataSetting

            Me.Data = New Data

            Me.ReadDataSetting = New ReadDataSetting

            Me.ScopeData = New ScopeData

            Me.ScopeSetting = New ScopeSetting

            Me.TuningSetting = New TuningSetting

            Me.TestBox = New TestBox

            Me.TestCurrent = New TestCurrent

            Me.TuningPosition = New TuningPosition

        End Sub
        '***************************************************************************************************

        '***************************************************************************************************
        Public Sub Clear()

            ' Resets the objects in place rather than replacing them; what each reset clears is
            ' decided by that type's own Initialize.
            Me.EchoBack.Initialize()

            Me.Position.Initialize()

            Me.Current.Initialize()

            Me.Scale.Initialize()

            Me.Identification.Initialize()

            Me.WriteDataSetting.Initialize()

            Me.Data.Initialize()

            Me.ReadDataSetting.Initialize()

            Me.ScopeData.Initialize()

            Me.ScopeSetting.Initialize()

            Me.TuningSetting.Initialize()

            Me.TestBox.Initialize()

            Me.TestCurrent.Initialize()

            Me.TuningPosition.Initialize()

        End Sub
        '***************************************************************************************************

    End Class

End Namespace
