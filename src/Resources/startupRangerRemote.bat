rem Stand-in: the real startupRangerRemote.bat starts Ranger Remote.
