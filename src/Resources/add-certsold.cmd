rem Stand-in: the real add-certsold.cmd adds the Ranger Remote certificates to the profiles of older Firefox versions.
