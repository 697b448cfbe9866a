# make       : construit le stand-in natif NetUniKey, les stand-ins DevExpress, les deux parties et les tests
# make test  : construit tout puis lance les tests (xunit sous Mono, dans Xvfb)
# make run   : construit puis lance le programme sous Mono (la clé branchée : UNIKEY_FILE)

NETUNIKEY := $(CURDIR)/stubs/NetUniKey
PAQUETS = $(shell dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
XUNIT = $(PAQUETS)/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# Mono trouve "NetUniKey" (DllImport) sous le nom libNetUniKey.so dans ce dossier
export LD_LIBRARY_PATH := $(NETUNIKEY):$(LD_LIBRARY_PATH)

.PHONY: build test run
build: $(NETUNIKEY)/libNetUniKey.so
	dotnet build tests/UniKey.Tests/UniKey.Tests.vbproj

$(NETUNIKEY)/libNetUniKey.so: $(NETUNIKEY)/NetUniKey.c
	gcc -O2 -Wall -shared -fPIC -o $@ $<

test: build
	xvfb-run -a mono $(XUNIT) tests/UniKey.Tests/bin/Debug/net48/UniKey.Tests.dll

run: build
	mono 002_WriteUnikey/src/bin/Debug/net48/WriteUnikey.exe
