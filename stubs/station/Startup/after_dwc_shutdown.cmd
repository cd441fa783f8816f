#!/bin/sh
# Stand-in station: the after_dwc_shutdown script a station keeps in Startup; it notes when it ran
date >> "$(dirname "$0")/after_dwc_shutdown.log"
