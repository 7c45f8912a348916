' Defines six assembly-only effect values, implicitly numbered 0 through 5 in order.
Namespace Controls

    Friend Enum ImageEffects

#Region " Enum "

        Sand

        UpDown

        DownUp

        LeftRight

        RightLeft

        Test

#End Region

    End Enum

End Namespace
