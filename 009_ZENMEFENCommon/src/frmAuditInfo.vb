Imports System.Windows.Forms
Imports System.Windows.Forms.Form
