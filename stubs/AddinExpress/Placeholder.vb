' Stand-in for AddinExpress (placeholder; filled by its issue).
