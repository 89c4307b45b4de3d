# Builds both programs, their tests and the stand-ins in stubs/; `make test` also runs every
# test under Mono (it needs an X display, e.g. Xvfb, for the Windows Forms and the user32 stand-in).
XUNIT = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
SKYLINE_TESTS = 001_Skyline/tests/bin/Debug/net48/SkylineTests.dll
BSPSCANNER_TESTS = 002_BspScanner/tests/bin/Debug/net48/BspScannerTests.dll

build: stubs/libuser32.so stubs/libkernel32.so stubs/halo2
	dotnet build 001_Skyline/tests
	dotnet build 002_BspScanner/tests

stubs/libuser32.so: stubs/user32.c
	gcc -shared -fPIC -O2 -Wall -o $@ $< -lX11

stubs/libkernel32.so: stubs/kernel32.c
	gcc -shared -fPIC -O2 -Wall -o $@ $<

stubs/halo2: stubs/halo2.c
	gcc -no-pie -O2 -Wall -o $@ $<

test: build
	LD_LIBRARY_PATH=$(CURDIR)/stubs mono $(XUNIT) $(SKYLINE_TESTS) $(BSPSCANNER_TESTS) -parallel none

.PHONY: build test
