' Shared text constants for update packages: operation type codes, XML tag names, the package
' manifest name, and the key names read from its INI file.
Namespace Quatevik.UP
Public Module Consts
	''' <summary>
	''' These are the same strings getOPSObject compares the Type attribute against,
	''' case-sensitively. Any other value yields the Special operation.
	''' </summary>
	Public Const QUATEVIK_UP_TYPE_CRT = "CRT"
	Public Const QUATEVIK_UP_TYPE_UPG = "UPG"
	Public Const QUATEVIK_UP_TYPE_DEL = "DEL"
	
	Public Const QUATEVIK_UP_TGT_TAG =  "TGT" 'TGT
	Public Const QUATEVIK_UP_SRC_TAG =  "SRC" 'SRC
	Public Const QUATEVIK_UP_SVD_TAG =  "SVD" 'SVD
	
	Public Const QUATEVIK_UP_TAG = "Quatevik_Up"
	Public Const QUATEVIK_UP_OPS_TAG = "Ops"
	''' <summary>
	''' Names each operation element that createXML writes, with the operation code in its Type
	''' attribute; TGT is the tag of the target child inside it.
	''' </summary>
	Public Const QUATEVIK_UP_OP_TAG = "Op"
	 
	 Public Const QUATEVIK_UP_XML_FILE = "/up.xml"
	 
	 
	 Public Const QUATEVIK_UP_COMPRESSION = 0
	 
	 
	 'QUATEVIK.UP.INI
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_SECTION_NAME = "UP_Section"
	 ''' <summary>
	 ''' Key names inside the UP_Section section. install passes that section name to the deploy
	 ''' window along with the INI file.
	 ''' </summary>
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_WIN_NAME = "win"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_ICON_NAME = "ico"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_PICTURE_NAME = "pic"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_TITLE_NAME = "ins"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_TEXT_NAME = "txt"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_PATH_NAME = "pth"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_PATH = "def"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_PREVIOUS_NAME = "sPre"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_NEXT_NAME = "nxt"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_CANCEL_NAME = "cnl"
	 Public Const QUATEVIK_UP_INI_DEFAULT_UP_ENABLE_PREVIOUS = "bPre"
End Module
End Namespace
