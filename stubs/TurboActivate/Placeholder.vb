' Stand-in for TurboActivate (placeholder; filled by its issue).
