# Builds and starts the two programs and runs their tests under Mono, with the stand-ins in stubs/
# reachable. See README.md.
export MONO_IOMAP := all
export LD_LIBRARY_PATH := $(CURDIR)/stubs
export PATH := $(CURDIR)/stubs:$(PATH)
XUNIT := $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe

test: stubs
	dotnet build tests/WallpaperChanger.Tests
	dotnet build tests/App.Tests
	mono $(XUNIT) tests/WallpaperChanger.Tests/bin/Debug/net48/WallpaperChanger.Tests.dll -parallel none
	mono $(XUNIT) tests/App.Tests/bin/Debug/net48/App.Tests.dll -parallel none

tray: stubs
	dotnet build src/WallpaperChanger
	mono src/WallpaperChanger/bin/Debug/net48/WallpaperChanger.exe

pocketpc: stubs
	dotnet build src/App.vbproj
	cd src/bin/Debug/net48 && mono App.exe

stubs:
	$(MAKE) -C stubs

.PHONY: test tray pocketpc stubs
