Imports System.Windows.Forms
Imports Microsoft.Win32
