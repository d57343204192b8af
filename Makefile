# `make test` builds the stand-ins in stubs/, the program and the tests, and runs the tests under Xvfb.
# `make run` starts the program on the X display in DISPLAY.
export LD_LIBRARY_PATH := $(CURDIR)/stubs
export ALSA_CONFIG_PATH := /usr/share/alsa/alsa.conf:$(CURDIR)/stubs/asound.conf
RUNNER = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
STUBS = stubs/libkernel32.so stubs/libuser32.so stubs/libimm32.so

stubs/lib%.so: stubs/%.c
	gcc -Wall -shared -fPIC -O2 -o $@ $<

build: $(STUBS)
	dotnet build src/RenleNix.vbproj

test: $(STUBS)
	dotnet build tests/RenleNix.Tests.vbproj
	xvfb-run -a mono $(RUNNER) tests/bin/Debug/net48/RenleNix.Tests.dll -parallel none -noshadow

run: build
	mono src/bin/Debug/net48/RenleNix.exe

.PHONY: build test run
