# Builds ArchiveToolGUI with the stand-ins of stubs/ beside it, and its tests.
#   make test   builds everything and runs the tests (needs a display: see README.md)
#   make run    builds the program, then starts it from its own folder, the archive root
OUT := src/bin/Release/net48
TESTOUT := tests/bin/Release/net48
XUNIT := $(or $(NUGET_PACKAGES),$(HOME)/.nuget/packages)/xunit.runner.console/2.9.3/tools/net48
export MONO_IOMAP := all

program:
	dotnet build src/ArchiveToolGUI.vbproj -c Release -nologo -v q
	dotnet build stubs/ArchiveTool/ArchiveTool.vbproj -c Release -nologo -v q -o $(OUT)
	dotnet build stubs/Shell/Shell.vbproj -c Release -nologo -v q -o $(OUT)
	gcc -shared -fPIC -O2 -o $(OUT)/libkernel32.so stubs/kernel32/kernel32.c
	gcc -shared -fPIC -O2 -o $(OUT)/libuser32.so stubs/user32/user32.c -lX11

build: program
	dotnet build tests/ArchiveToolGUI.Tests.vbproj -c Release -nologo -v q
	cp $(OUT)/ArchiveTool.exe $(OUT)/Shell.dll $(OUT)/*.so $(XUNIT)/* $(TESTOUT)/

test: build
	cd $(TESTOUT) && mono xunit.console.exe ArchiveToolGUI.Tests.dll -noappdomain -parallel none -xml results.xml

run: program
	cd $(OUT) && mono ArchiveToolGUI.exe

.PHONY: program build test run
