' Stand-in for Extreme (placeholder; filled by its issue).
