' Stand-in for Excel (placeholder; filled by its issue).
