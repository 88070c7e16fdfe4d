Namespace Sys
''' <summary>
''' Binds the C runtime's _kbhit and _getch to poll console keys without echo.
''' </summary>
Module Common
    '_kbhit()：键盘缓冲区是否有键按下，0代表无按键
    Declare Function _kbhit Lib "msvcrt" Alias "_kbhit" () As Integer
    '_getch()：取得按下的键，不回显
    Declare Function _getch Lib "msvcrt" Alias "_getch" () As Integer
End Module
End Namespace
